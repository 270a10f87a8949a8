Partial Class F20_入力データエラー
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents F20_GO_Button As System.Windows.Forms.Button
    Public WithEvents F20_Err_Msg_List As System.Windows.Forms.ListBox
    Public WithEvents F20_CHANCEL_Button As System.Windows.Forms.Button
    Public WithEvents F20_HelpProvider As System.Windows.Forms.HelpProvider
    Private WithEvents F20_ToolTip As System.Windows.Forms.ToolTip
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(F20_入力データエラー))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.F20_GO_Button = New System.Windows.Forms.Button
        Me.F20_Err_Msg_List = New System.Windows.Forms.ListBox
        Me.F20_CHANCEL_Button = New System.Windows.Forms.Button
        Me.F20_ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.F20_HelpProvider = New System.Windows.Forms.HelpProvider
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(40, 144)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(328, 112)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "CSV取込動作選択"
        '
        'RadioButton2
        '
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioButton2.Location = New System.Drawing.Point(40, 64)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(280, 40)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "入力を中止し、エラーの詳細を表示する。"
        '
        'RadioButton1
        '
        Me.RadioButton1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioButton1.Location = New System.Drawing.Point(40, 16)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(256, 40)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.Text = "入力データを画面に取り込む。"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(40, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(320, 32)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "入力しようとするCSVデータに誤りがあります。"
        '
        'F20_GO_Button
        '
        Me.F20_GO_Button.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F20_GO_Button.Location = New System.Drawing.Point(160, 264)
        Me.F20_GO_Button.Name = "F20_GO_Button"
        Me.F20_GO_Button.Size = New System.Drawing.Size(80, 32)
        Me.F20_GO_Button.TabIndex = 4
        Me.F20_GO_Button.Text = "実行"
        '
        'F20_Err_Msg_List
        '
        Me.F20_Err_Msg_List.BackColor = System.Drawing.SystemColors.Control
        Me.F20_Err_Msg_List.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.F20_Err_Msg_List.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F20_Err_Msg_List.ItemHeight = 15
        Me.F20_Err_Msg_List.Location = New System.Drawing.Point(40, 72)
        Me.F20_Err_Msg_List.Name = "F20_Err_Msg_List"
        Me.F20_Err_Msg_List.Size = New System.Drawing.Size(328, 60)
        Me.F20_Err_Msg_List.TabIndex = 5
        '
        'F20_CHANCEL_Button
        '
        Me.F20_CHANCEL_Button.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.F20_CHANCEL_Button.Location = New System.Drawing.Point(240, 264)
        Me.F20_CHANCEL_Button.Name = "F20_CHANCEL_Button"
        Me.F20_CHANCEL_Button.Size = New System.Drawing.Size(80, 32)
        Me.F20_CHANCEL_Button.TabIndex = 6
        Me.F20_CHANCEL_Button.Text = "キャンセル"
        '
        'F20_HelpProvider
        '
        Me.F20_HelpProvider.HelpNamespace = "BRIMEFENHelp.chm"
        '
        'F20_入力データエラー
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(408, 310)
        Me.Controls.Add(Me.F20_CHANCEL_Button)
        Me.Controls.Add(Me.F20_Err_Msg_List)
        Me.Controls.Add(Me.F20_GO_Button)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F20_入力データエラー"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "入力データエラー"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
