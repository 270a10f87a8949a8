Partial Class F133_部組名称入力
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

    Public WithEvents F133_Text_1 As System.Windows.Forms.TextBox
    Public WithEvents F133_Button_Cancel As System.Windows.Forms.Button
    Public WithEvents F133_Button_OK As System.Windows.Forms.Button
    Public WithEvents F133_Label_1 As System.Windows.Forms.Label

    Private WithEvents F133_ToolTip As System.Windows.Forms.ToolTip
    Private WithEvents F133_HelpProvider As System.Windows.Forms.HelpProvider

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(F133_部組名称入力))
        Me.F133_Text_1 = New System.Windows.Forms.TextBox
        Me.F133_Button_Cancel = New System.Windows.Forms.Button
        Me.F133_Button_OK = New System.Windows.Forms.Button
        Me.F133_Label_1 = New System.Windows.Forms.Label
        Me.F133_ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.F133_HelpProvider = New System.Windows.Forms.HelpProvider
        Me.SuspendLayout()
        '
        'F133_Text_1
        '
        Me.F133_Text_1.AcceptsReturn = True
        Me.F133_Text_1.AutoSize = False
        Me.F133_Text_1.BackColor = System.Drawing.SystemColors.Window
        Me.F133_Text_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.F133_Text_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F133_Text_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.F133_Text_1.Location = New System.Drawing.Point(8, 40)
        Me.F133_Text_1.MaxLength = 30
        Me.F133_Text_1.Name = "F133_Text_1"
        Me.F133_Text_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F133_Text_1.Size = New System.Drawing.Size(448, 24)
        Me.F133_Text_1.TabIndex = 4
        Me.F133_Text_1.Text = ""
        '
        'F133_Button_Cancel
        '
        Me.F133_Button_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.F133_Button_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.F133_Button_Cancel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F133_Button_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F133_Button_Cancel.Location = New System.Drawing.Point(356, 77)
        Me.F133_Button_Cancel.Name = "F133_Button_Cancel"
        Me.F133_Button_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F133_Button_Cancel.Size = New System.Drawing.Size(100, 32)
        Me.F133_Button_Cancel.TabIndex = 6
        Me.F133_Button_Cancel.Text = "ｷｬﾝｾﾙ"
        '
        'F133_Button_OK
        '
        Me.F133_Button_OK.BackColor = System.Drawing.SystemColors.Control
        Me.F133_Button_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.F133_Button_OK.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F133_Button_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F133_Button_OK.Location = New System.Drawing.Point(252, 77)
        Me.F133_Button_OK.Name = "F133_Button_OK"
        Me.F133_Button_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F133_Button_OK.Size = New System.Drawing.Size(100, 32)
        Me.F133_Button_OK.TabIndex = 5
        Me.F133_Button_OK.Text = "OK"
        '
        'F133_Label_1
        '
        Me.F133_Label_1.BackColor = System.Drawing.SystemColors.Control
        Me.F133_Label_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.F133_Label_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F133_Label_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.F133_Label_1.Location = New System.Drawing.Point(8, 11)
        Me.F133_Label_1.Name = "F133_Label_1"
        Me.F133_Label_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.F133_Label_1.Size = New System.Drawing.Size(289, 16)
        Me.F133_Label_1.TabIndex = 7
        Me.F133_Label_1.Text = "コピー後の部組名称を入力してください。"
        '
        'F133_HelpProvider
        '
        Me.F133_HelpProvider.HelpNamespace = "BRIMEFENHelp.chm"
        '
        'F133_部組名称入力
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(464, 118)
        Me.Controls.Add(Me.F133_Text_1)
        Me.Controls.Add(Me.F133_Button_Cancel)
        Me.Controls.Add(Me.F133_Button_OK)
        Me.Controls.Add(Me.F133_Label_1)
        Me.F133_HelpProvider.SetHelpKeyword(Me, "部組複写")
        Me.F133_HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.F133_HelpProvider.SetHelpString(Me, "部組複写")
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F133_部組名称入力"
        Me.F133_HelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "エコリーフ環境ラベル作成支援システム"
        Me.ResumeLayout(False)

    End Sub

End Class
