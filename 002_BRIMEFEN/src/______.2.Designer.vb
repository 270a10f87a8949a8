Partial Class F132_変更名称入力
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '必要です Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer


    Public WithEvents F132_Text_1 As System.Windows.Forms.TextBox
    Public WithEvents F132_Button_Cancel As System.Windows.Forms.Button
    Public WithEvents F132_Button_OK As System.Windows.Forms.Button
    Public WithEvents F132_Label_1 As System.Windows.Forms.Label
    Private WithEvents F132_ToolTip As System.Windows.Forms.ToolTip
    Private WithEvents F132_HelpProvider As System.Windows.Forms.HelpProvider

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(F132_変更名称入力))
        Me.F132_Text_1 = New System.Windows.Forms.TextBox
        Me.F132_Button_Cancel = New System.Windows.Forms.Button
        Me.F132_Button_OK = New System.Windows.Forms.Button
        Me.F132_Label_1 = New System.Windows.Forms.Label
        Me.F132_HelpProvider = New System.Windows.Forms.HelpProvider
        Me.F132_ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'F132_Text_1
        '
        Me.F132_Text_1.AcceptsReturn = True
        Me.F132_Text_1.AutoSize = False
        Me.F132_Text_1.BackColor = System.Drawing.SystemColors.Window
        Me.F132_Text_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F132_Text_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F132_Text_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F132_Text_1.Location = New System.Drawing.Point(8, 40)
        Me.F132_Text_1.MaxLength = 30
        Me.F132_Text_1.Name = "F132_Text_1"
        Me.F132_Text_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F132_Text_1.Size = New System.Drawing.Size(448, 24)
        Me.F132_Text_1.TabIndex = 4
        Me.F132_Text_1.Text = ""
        '
        'F132_Button_Cancel
        '
        Me.F132_Button_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.F132_Button_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.F132_Button_Cancel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F132_Button_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F132_Button_Cancel.Location = New System.Drawing.Point(356, 77)
        Me.F132_Button_Cancel.Name = "F132_Button_Cancel"
        Me.F132_Button_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F132_Button_Cancel.Size = New System.Drawing.Size(100, 32)
        Me.F132_Button_Cancel.TabIndex = 6
        Me.F132_Button_Cancel.Text = "ｷｬﾝｾﾙ"
        '
        'F132_Button_OK
        '
        Me.F132_Button_OK.BackColor = System.Drawing.SystemColors.Control
        Me.F132_Button_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.F132_Button_OK.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F132_Button_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F132_Button_OK.Location = New System.Drawing.Point(252, 77)
        Me.F132_Button_OK.Name = "F132_Button_OK"
        Me.F132_Button_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F132_Button_OK.Size = New System.Drawing.Size(100, 32)
        Me.F132_Button_OK.TabIndex = 5
        Me.F132_Button_OK.Text = "OK"
        '
        'F132_Label_1
        '
        Me.F132_Label_1.BackColor = System.Drawing.SystemColors.Control
        Me.F132_Label_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.F132_Label_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F132_Label_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F132_Label_1.Location = New System.Drawing.Point(8, 11)
        Me.F132_Label_1.Name = "F132_Label_1"
        Me.F132_Label_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F132_Label_1.Size = New System.Drawing.Size(289, 16)
        Me.F132_Label_1.TabIndex = 7
        Me.F132_Label_1.Text = "追加する部組名称を入力してください。"
        '
        'F132_HelpProvider
        '
        Me.F132_HelpProvider.HelpNamespace = "BRIMEFENHelp.chm"
        '
        'F132_変更名称入力
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(464, 118)
        Me.Controls.Add(Me.F132_Text_1)
        Me.Controls.Add(Me.F132_Button_Cancel)
        Me.Controls.Add(Me.F132_Button_OK)
        Me.Controls.Add(Me.F132_Label_1)
        Me.F132_HelpProvider.SetHelpKeyword(Me, "部組新規追加")
        Me.F132_HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.F132_HelpProvider.SetHelpString(Me, "部組新規追加")
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F132_変更名称入力"
        Me.F132_HelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "エコリーフ環境ラベル作成支援システム"
        Me.ResumeLayout(False)

    End Sub

End Class
