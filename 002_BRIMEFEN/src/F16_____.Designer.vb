Partial Class F16_データ保守
    Inherits System.Windows.Forms.Form

    Private WithEvents F16_ToolTip As System.Windows.Forms.ToolTip
    Private WithEvents F16_HelpProvider As System.Windows.Forms.HelpProvider

    Public WithEvents BTN_HELP As System.Windows.Forms.Button
End Class
