<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InputMsg
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer


    Public WithEvents InputMsgLabel As System.Windows.Forms.Label

    Public WithEvents InputMsgText As System.Windows.Forms.TextBox

    Public WithEvents OkPb As System.Windows.Forms.Button

    Public WithEvents CancelPb As System.Windows.Forms.Button

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(InputMsg))
        Me.InputMsgLabel = New System.Windows.Forms.Label
        Me.InputMsgText = New System.Windows.Forms.TextBox
        Me.OkPb = New System.Windows.Forms.Button
        Me.CancelPb = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'InputMsgLabel
        '
        Me.InputMsgLabel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.InputMsgLabel.Location = New System.Drawing.Point(16, 8)
        Me.InputMsgLabel.Name = "InputMsgLabel"
        Me.InputMsgLabel.Size = New System.Drawing.Size(432, 56)
        Me.InputMsgLabel.TabIndex = 0
        Me.InputMsgLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'InputMsgText
        '
        Me.InputMsgText.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.InputMsgText.Location = New System.Drawing.Point(16, 72)
        Me.InputMsgText.Name = "InputMsgText"
        Me.InputMsgText.Size = New System.Drawing.Size(432, 22)
        Me.InputMsgText.TabIndex = 1
        Me.InputMsgText.Text = ""
        '
        'OkPb
        '
        Me.OkPb.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OkPb.Location = New System.Drawing.Point(248, 104)
        Me.OkPb.Name = "OkPb"
        Me.OkPb.Size = New System.Drawing.Size(96, 32)
        Me.OkPb.TabIndex = 2
        Me.OkPb.Text = "OK"
        '
        'CancelPb
        '
        Me.CancelPb.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CancelPb.Location = New System.Drawing.Point(352, 104)
        Me.CancelPb.Name = "CancelPb"
        Me.CancelPb.Size = New System.Drawing.Size(96, 32)
        Me.CancelPb.TabIndex = 2
        Me.CancelPb.Text = "Cancel"
        '
        'InputMsg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(466, 144)
        Me.ControlBox = False
        Me.Controls.Add(Me.OkPb)
        Me.Controls.Add(Me.InputMsgText)
        Me.Controls.Add(Me.InputMsgLabel)
        Me.Controls.Add(Me.CancelPb)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "InputMsg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "InputMsg"
        Me.ResumeLayout(False)

    End Sub

End Class
