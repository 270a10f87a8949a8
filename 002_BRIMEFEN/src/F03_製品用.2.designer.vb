Partial Class F03_製品用
    Inherits System.Windows.Forms.UserControl

#Region " Windows フォーム デザイナによって生成されたコード "

    Public WithEvents F03_Text_記入完了日 As Dorriria.EcMaskText
    Public WithEvents F03_Label_製品分類 As System.Windows.Forms.Label
    Public WithEvents F03_Label_製品型式 As System.Windows.Forms.Label
    Public WithEvents F03_Label1_部組 As System.Windows.Forms.Label
    Public WithEvents F03_Label1_製品形式 As System.Windows.Forms.Label
    Public WithEvents F03_Label1_製品分類名 As System.Windows.Forms.Label
    Public WithEvents F03_Button_計上ステージ As System.Windows.Forms.Button
    Public WithEvents F03_Label1_シート名称 As System.Windows.Forms.Label
    Public WithEvents F03_Label1_実施者名 As System.Windows.Forms.Label
    Public WithEvents F03_Label1_調査年度 As System.Windows.Forms.Label
    Public WithEvents F03_Label1_記入完了日 As System.Windows.Forms.Label
    Public WithEvents F03_Label1_開始月 As System.Windows.Forms.Label
    Public WithEvents F03_Label1_影響種別 As System.Windows.Forms.Label
    Public WithEvents F03_Label1_報告場所名 As System.Windows.Forms.Label
    Public WithEvents F03_Label1_終了月 As System.Windows.Forms.Label
    Public WithEvents F03_Grid_加工形態合計 As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents F03_Grid_製品重量合計 As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents F03_Grid_構成部品情報 As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents F03_Grid_組立形態合計 As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents F03_Grid_材料分類質量 As C1.Win.C1FlexGrid.C1FlexGrid
#End Region
End Class
