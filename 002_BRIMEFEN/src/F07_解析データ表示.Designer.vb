Partial Class F07_解析データ表示
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナーで必要です。"

    Public WithEvents F07_解析条件_Tab As System.Windows.Forms.TabPage
    Public WithEvents F07_戻る_btn As System.Windows.Forms.Button
    Public WithEvents F07_計算_Btn As System.Windows.Forms.Button
    Public WithEvents F07_選択済み_CList As System.Windows.Forms.CheckedListBox
    Public WithEvents F07_部組選択_CList As System.Windows.Forms.CheckedListBox
    Public WithEvents F07_製品名称_Comb As System.Windows.Forms.ComboBox
    Public WithEvents F07_Label_013 As System.Windows.Forms.Label
    Public WithEvents F07_Label_003 As System.Windows.Forms.Label
    Public WithEvents F07_Label_002 As System.Windows.Forms.Label
    Public WithEvents F07_解析データ表示_Tab As System.Windows.Forms.TabPage
    Public WithEvents F07_選択部組_確定_Btn As System.Windows.Forms.Button
    Public WithEvents F07_部組_全選択_解除_Btn As System.Windows.Forms.Button
    Public WithEvents F07_選択部組_解除_Btn As System.Windows.Forms.Button
    Public WithEvents F07_部組_全選択_確定_Btn As System.Windows.Forms.Button
    Public WithEvents F07_表示順序変更_前 As System.Windows.Forms.Button
    Public WithEvents F07_表示順序変更_後 As System.Windows.Forms.Button
    Public WithEvents F07_部組表示リスト As System.Windows.Forms.ListBox
    Public WithEvents F07_製品形式表示_Text As System.Windows.Forms.TextBox
    Public WithEvents F07_戻る2_Btn As System.Windows.Forms.Button
    Public WithEvents F07_更新履歴管理表示_Btn As System.Windows.Forms.Button
    Public WithEvents F07_LCIA計算書表示_Btn As System.Windows.Forms.Button
    Public WithEvents F07_LCI計算書表示_Btn As System.Windows.Forms.Button
    Public WithEvents F07_ステージ用内訳表示_Btn As System.Windows.Forms.Button
    Public WithEvents F07_製造サイト用内訳表示_Btn As System.Windows.Forms.Button
    Public WithEvents F07_製品内訳表示_Btn As System.Windows.Forms.Button
    Public WithEvents F07_グラフ表示_Btn As System.Windows.Forms.Button
    Public WithEvents F07_解析_内訳データ表示_GBox As System.Windows.Forms.GroupBox

    Public WithEvents F07_提出用日本語_Btn As System.Windows.Forms.Button
    Public WithEvents F07_提出用英語_Btn As System.Windows.Forms.Button
    Public WithEvents F07_解析_ファイル作成保存_GBox As System.Windows.Forms.GroupBox
    Public WithEvents F06_解析_公開データ表示_GBox As System.Windows.Forms.GroupBox
    Public WithEvents F06_K_Button_sei_disp_E As System.Windows.Forms.Button
    Public WithEvents F06_K_Button_peids_disp_E As System.Windows.Forms.Button
    Public WithEvents F06_K_Button_pead_disp_E As System.Windows.Forms.Button
    Public WithEvents F06_K_Button_pead_disp_J As System.Windows.Forms.Button
    Public WithEvents F06_K_Button_peids_disp_J As System.Windows.Forms.Button
    Public WithEvents F06_K_Button_sei_disp_J As System.Windows.Forms.Button
    Private WithEvents F07_HelpProvider As System.Windows.Forms.HelpProvider
    Private WithEvents F07_ToolTip As System.Windows.Forms.ToolTip
    Public WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents F07_負荷項目名_Cmb As System.Windows.Forms.ComboBox
    Public WithEvents F07_負荷種別_Cmb As System.Windows.Forms.ComboBox
#End Region

End Class
