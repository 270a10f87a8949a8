Partial Class F03_製造サイト用
	Inherits System.Windows.Forms.UserControl

    Public WithEvents F03_サイト消耗Grid As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents F03_Label_Hyoji_3_製造サイト As System.Windows.Forms.Label
    Public WithEvents F03_サイト排出Grid As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents F03_Button_戻る_製造サイト As System.Windows.Forms.Button
    Public WithEvents F03_Button_Cancel_製造サイト As System.Windows.Forms.Button
    Public WithEvents F03_Button_UpDate_製造サイト As System.Windows.Forms.Button
    Public WithEvents F03_Button_LineDel_T_製造サイト As System.Windows.Forms.Button
    Public WithEvents F03_Button_LineIns_T_製造サイト As System.Windows.Forms.Button
    Public WithEvents F03_Button_LineDel_製造サイト As System.Windows.Forms.Button
    Public WithEvents F03_Button_LineIns_製造サイト As System.Windows.Forms.Button
    Public WithEvents F03_Button_LineChk_T_製造サイト As System.Windows.Forms.Button
    Public WithEvents F03_Button_LineChk_製造サイト As System.Windows.Forms.Button
    Public WithEvents F03_Button_GuideIns_製造サイト As System.Windows.Forms.Button
    Public WithEvents F03_Button_SheetDel_製造サイト As System.Windows.Forms.Button
    Public WithEvents F03_Button_SheetAdd_製造サイト As System.Windows.Forms.Button
    Public WithEvents F03_Button_CADGet_製造サイト As System.Windows.Forms.Button
    Public WithEvents F03_Label239_製造サイト As System.Windows.Forms.Label
    Public WithEvents F03_Label_Hyoji_2_製造サイト As System.Windows.Forms.Label
    Public WithEvents F03_Label_Hyoji_1_製造サイト As System.Windows.Forms.Label
    Public WithEvents F03_Label_Hyoji_Seihin_N_製造サイト As System.Windows.Forms.Label
    Public WithEvents F03_Label_Hyoji_Haibun_K_製造サイト As System.Windows.Forms.Label
    Public WithEvents F03_Text_記入完了日 As Dorriria.EcMaskText
    Public WithEvents F03_Combo_部組名称 As System.Windows.Forms.ComboBox
End Class
