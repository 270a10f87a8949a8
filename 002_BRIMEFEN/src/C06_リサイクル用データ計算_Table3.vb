Option Strict Off
Option Explicit On

''' <summary>
''' Rebuilds the site sheet tables T301 to T306 for the product in Product_Data.Gai_No. Each table
''' gets the product's rows of the TT_/TM_ table of the same name, column for column, and is
''' exported as a tab-separated file. T301 is built last, after its detail tables.
''' The recycling calculation builds these exactly as the label calculation does, so it uses that class.
''' </summary>
Friend Class C06_リサイクル用データ計算_Table3
    Inherits C06_ラベル作成用データ計算_Table3
End Class
