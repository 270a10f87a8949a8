Option Strict Off
Option Explicit On

''' <summary>
''' Rebuilds T101_製品概要 for the product in Product_Data.Gai_No from TT_製品概要 and exports it
''' as T101.TXT. The same columns as the analysis twin (C07_解析用データ計算_Table1) are written.
''' The recycling calculation builds these exactly as the label calculation does, so it uses that class.
''' </summary>
Friend Class C06_リサイクル用データ計算_Table1
    Inherits C06_ラベル作成用データ計算_Table1
End Class
