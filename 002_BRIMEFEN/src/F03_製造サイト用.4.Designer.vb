Partial Class F03_製造サイト用
    Inherits System.Windows.Forms.UserControl

    Public WithEvents F04_Grid_製品合計 As C1.Win.C1FlexGrid.C1FlexGrid
End Class
