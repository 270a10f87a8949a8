Partial Class F03_製品用
    Inherits System.Windows.Forms.UserControl

    Public WithEvents F03_Grid_材料分類名称 As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents F03_Grid_材料分類合計 As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents F03_Grid_製品総質量 As C1.Win.C1FlexGrid.C1FlexGrid
End Class
