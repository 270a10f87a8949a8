Partial Class F03_製造サイト用
    Inherits System.Windows.Forms.UserControl


    Public WithEvents F03_Combo_シート名称 As ComboBox
    Public WithEvents F03_Text_実施者 As TextBox
    Public WithEvents F03_Text_調査年度 As TextBox
    Public WithEvents F03_Combo_計上ステージ As ComboBox
    Public WithEvents F03_Combo_影響種別 As ComboBox
    Public WithEvents F03_Text_報告場所 As TextBox
    Public WithEvents F03_Label_製品分類 As Label
    Public WithEvents F03_Label_製品型式 As Label
    Public WithEvents F03_Label1_部組 As Label
    Public WithEvents F03_Label1_製品形式 As Label
    Public WithEvents F03_Label1_製品分類名 As Label
    Public WithEvents F03_Label1_シート名称 As Label
    Public WithEvents F03_Button_計上ステージ As Button
    Public WithEvents F03_Label1_実施者名 As Label
    Public WithEvents F03_Label1_調査年度 As Label
    Public WithEvents F03_Label1_記入完了日 As Label
    Public WithEvents F03_Label1_開始月 As Label
    Public WithEvents F03_Label1_影響種別 As Label
    Public WithEvents F03_Label1_報告場所名 As Label
    Public WithEvents F03_Label1_終了月 As Label
    Public WithEvents F03_Text_開始月 As Dorriria.EcMaskText
    Public WithEvents F03_Text_終了月 As Dorriria.EcMaskText
    Public WithEvents F04_Grid_製品一覧 As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents F04_Grid_配分一覧 As C1.Win.C1FlexGrid.C1FlexGrid
End Class
