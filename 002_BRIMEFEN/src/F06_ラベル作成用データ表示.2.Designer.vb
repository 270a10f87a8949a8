Partial Class F06_ラベル作成用データ表示
    Inherits Form

#Region "F06_ToolTip"
    Private WithEvents F06_ToolTip As ToolTip
#End Region

#Region "F06_HelpProvider"
    Private WithEvents F06_HelpProvider As HelpProvider
#End Region

#Region "F06_R_PEADグラフ自動作成_chk"
    Public WithEvents F06_R_PEADグラフ自動作成_chk As CheckBox
#End Region

#Region "F06_R_表示オプション_Grp"
    Public WithEvents F06_R_表示オプション_Grp As GroupBox
#End Region

#Region "F06_R_Label_seihinkg"
    Public WithEvents F06_R_Label_seihinkg As Label
#End Region

#Region "F06_R_Label_housou"
    Public WithEvents F06_R_Label_housou As Label
#End Region

#Region "F06_R_Label_zentai"
    Public WithEvents F06_R_Label_zentai As Label
#End Region

#Region "F06_R_Text_housou"
    Public WithEvents F06_R_Text_housou As TextBox
#End Region

#Region "F06_R_Text_zentai"
    Public WithEvents F06_R_Text_zentai As TextBox
#End Region

#Region "F06_R_Text_seihinkg"
    Public WithEvents F06_R_Text_seihinkg As TextBox
#End Region

#Region "F06_R_重量更新ボタン"
    Public WithEvents F06_R_重量更新ボタン As Button
#End Region

#Region "F06_R_重量修正_Grp"
    Public WithEvents F06_R_重量修正_Grp As GroupBox
#End Region

#Region "F06_重量更新ボタン"
    Public WithEvents F06_重量更新ボタン As Button
#End Region

#Region "F06_重量修正_Grp"
    Public WithEvents F06_重量修正_Grp As GroupBox
#End Region

#Region "F06_Text_housou"
    Public WithEvents F06_Text_housou As TextBox
#End Region

#Region "F06_Text_zentai"
    Public WithEvents F06_Text_zentai As TextBox
#End Region

#Region "F06_Text_seihinkg"
    Public WithEvents F06_Text_seihinkg As TextBox
#End Region

#Region "F06_Label_seihinkg"
    Public WithEvents F06_Label_seihinkg As Label
#End Region

#Region "F06_Label_housou"
    Public WithEvents F06_Label_housou As Label
#End Region

#Region "F06_Label_zentai"
    Public WithEvents F06_Label_zentai As Label
#End Region

#Region "F06_表示オプション_Grp"
    Public WithEvents F06_表示オプション_Grp As GroupBox
#End Region
End Class
