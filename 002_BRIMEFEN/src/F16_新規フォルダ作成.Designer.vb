Partial Class F16_新規フォルダ作成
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

    Private components As System.ComponentModel.IContainer

    Public WithEvents F16_新規_OK_Button As System.Windows.Forms.Button
    Public WithEvents F16_新規_キャンセル_Button As System.Windows.Forms.Button
    Public WithEvents F16_コメント_Label As System.Windows.Forms.Label
    Public WithEvents F16_新規フォルダ_Text As System.Windows.Forms.TextBox
    Private WithEvents F16_ToolTip As System.Windows.Forms.ToolTip
    Private WithEvents F16_HelpProvider As System.Windows.Forms.HelpProvider
    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(F16_新規フォルダ作成))
        Me.F16_コメント_Label = New System.Windows.Forms.Label
        Me.F16_新規_OK_Button = New System.Windows.Forms.Button
        Me.F16_新規_キャンセル_Button = New System.Windows.Forms.Button
        Me.F16_新規フォルダ_Text = New System.Windows.Forms.TextBox
        Me.F16_ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.F16_HelpProvider = New System.Windows.Forms.HelpProvider
        Me.SuspendLayout()
        '
        'F16_コメント_Label
        '
        Me.F16_コメント_Label.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_コメント_Label.Location = New System.Drawing.Point(16, 8)
        Me.F16_コメント_Label.Name = "F16_コメント_Label"
        Me.F16_コメント_Label.Size = New System.Drawing.Size(384, 16)
        Me.F16_コメント_Label.TabIndex = 0
        Me.F16_コメント_Label.Text = "作成するフォルダ名称を入力してください。"
        '
        'F16_新規_OK_Button
        '
        Me.F16_新規_OK_Button.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_新規_OK_Button.Location = New System.Drawing.Point(344, 64)
        Me.F16_新規_OK_Button.Name = "F16_新規_OK_Button"
        Me.F16_新規_OK_Button.Size = New System.Drawing.Size(100, 32)
        Me.F16_新規_OK_Button.TabIndex = 1
        Me.F16_新規_OK_Button.Text = "OK"
        '
        'F16_新規_キャンセル_Button
        '
        Me.F16_新規_キャンセル_Button.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_新規_キャンセル_Button.Location = New System.Drawing.Point(456, 64)
        Me.F16_新規_キャンセル_Button.Name = "F16_新規_キャンセル_Button"
        Me.F16_新規_キャンセル_Button.Size = New System.Drawing.Size(100, 32)
        Me.F16_新規_キャンセル_Button.TabIndex = 2
        Me.F16_新規_キャンセル_Button.Text = "キャンセル"
        '
        'F16_新規フォルダ_Text
        '
        Me.F16_新規フォルダ_Text.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F16_新規フォルダ_Text.Location = New System.Drawing.Point(16, 32)
        Me.F16_新規フォルダ_Text.Name = "F16_新規フォルダ_Text"
        Me.F16_新規フォルダ_Text.Size = New System.Drawing.Size(536, 22)
        Me.F16_新規フォルダ_Text.TabIndex = 3
        Me.F16_新規フォルダ_Text.Text = ""
        '
        'F16_HelpProvider
        '
        Me.F16_HelpProvider.HelpNamespace = "BRIMEFENHelp.chm"
        '
        'F16_新規フォルダ作成
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(576, 104)
        Me.ControlBox = False
        Me.Controls.Add(Me.F16_新規フォルダ_Text)
        Me.Controls.Add(Me.F16_新規_キャンセル_Button)
        Me.Controls.Add(Me.F16_新規_OK_Button)
        Me.Controls.Add(Me.F16_コメント_Label)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.F16_HelpProvider.SetHelpKeyword(Me, "新規フォルダ作成")
        Me.F16_HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.F16_HelpProvider.SetHelpString(Me, "新規フォルダ作成")
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F16_新規フォルダ作成"
        Me.F16_HelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "エコリーフ環境ラベル作成支援システム"
        Me.ResumeLayout(False)

    End Sub

End Class
