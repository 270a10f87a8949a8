Option Strict Off
Option Explicit On

''' <summary>
''' Rebuilds the product sheet tables T201 to T206 for the product in Product_Data.Gai_No. Each
''' table gets the product's rows of the TT_ table of the same name, column for column, and is
''' exported as a tab-separated file. T201 is built last, after its five detail tables.
''' The recycling calculation builds these exactly as the label calculation does, so it uses that class.
''' </summary>
Friend Class C06_リサイクル用データ計算_Table2
    Inherits C06_ラベル作成用データ計算_Table2
End Class
