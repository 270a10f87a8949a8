Partial Class F09_製品用項目選択
    Inherits System.Windows.Forms.Form

    Public WithEvents F09_List_001 As System.Windows.Forms.ListBox
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents F09_Label_016 As System.Windows.Forms.Label
    Public WithEvents F09_Label_015 As System.Windows.Forms.Label
    Public WithEvents F09_Label_014 As System.Windows.Forms.Label
    Public WithEvents F09_Label_013 As System.Windows.Forms.Label
    Public WithEvents F09_Label_012 As System.Windows.Forms.Label
    Public WithEvents F09_Label_011 As System.Windows.Forms.Label
    Public WithEvents F09_Label_010 As System.Windows.Forms.Label
    Public WithEvents F09_Shape_004 As System.Windows.Forms.Label
    Public WithEvents F09_Label_007 As System.Windows.Forms.Label
    Public WithEvents F09_Label_009 As System.Windows.Forms.Label
    Public WithEvents F09_Shape_003 As System.Windows.Forms.Label
    Public WithEvents F09_Label_008 As System.Windows.Forms.Label
    Public WithEvents F09_Label_004 As System.Windows.Forms.Label
    Public WithEvents F09_Label_006 As System.Windows.Forms.Label
    Public WithEvents F09_Shape_002 As System.Windows.Forms.Label
    Public WithEvents F09_Label_005 As System.Windows.Forms.Label
    Public WithEvents F09_Label_003 As System.Windows.Forms.Label
    Public WithEvents F09_Label_001 As System.Windows.Forms.Label
    Public WithEvents F09_Shape_001 As System.Windows.Forms.Label
    Public WithEvents F09_Label_002 As System.Windows.Forms.Label
    Public WithEvents F09_ToolTip As System.Windows.Forms.ToolTip
    Private WithEvents F09_HelpProvider As System.Windows.Forms.HelpProvider
    Public WithEvents F09_手入力項目追加 As Button
End Class
