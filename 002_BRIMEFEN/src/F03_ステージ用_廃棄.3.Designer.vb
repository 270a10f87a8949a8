Partial Class F03_ステージ用_廃棄
    Inherits System.Windows.Forms.UserControl

    Public WithEvents F03_Text_報告場所 As System.Windows.Forms.TextBox
    Public WithEvents F03_Combo_影響種別 As System.Windows.Forms.ComboBox
    Public WithEvents F03_Combo_計上ステージ As System.Windows.Forms.ComboBox
    Public WithEvents F03_Label1_開始月 As System.Windows.Forms.Label
    Public WithEvents F03_Label1_記入完了日 As System.Windows.Forms.Label
    Public WithEvents F03_Button_計上ステージ As System.Windows.Forms.Button
    Public WithEvents F03_Text_調査年度 As System.Windows.Forms.TextBox
    Public WithEvents F03_Text_実施者 As System.Windows.Forms.TextBox
    Public WithEvents F03_Text_記入完了日 As Dorriria.EcMaskText
    Public WithEvents F03_Combo_シート名称 As System.Windows.Forms.ComboBox
    Public WithEvents F03_Label1_調査年度 As System.Windows.Forms.Label
    Public WithEvents F03_Label1_実施者名 As System.Windows.Forms.Label
    Public WithEvents F03_Label1_シート名称 As System.Windows.Forms.Label
    Public WithEvents F03_Label_製品型式 As System.Windows.Forms.Label
    Public WithEvents F03_Label_製品分類 As System.Windows.Forms.Label
    Public WithEvents F03_Combo_部組名称 As System.Windows.Forms.ComboBox
    Public WithEvents F03_Label1_製品型式 As System.Windows.Forms.Label
    Public WithEvents F03_Label1_製品分類名 As System.Windows.Forms.Label
    Public WithEvents F03_Label1_部組 As System.Windows.Forms.Label
    Public WithEvents F03_Text_開始月 As Dorriria.EcMaskText
    Public WithEvents F03_Text_終了月 As Dorriria.EcMaskText
    Public WithEvents F03_Label41_廃棄 As System.Windows.Forms.Label
    Public WithEvents F03_Label42_廃棄 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label

End Class
