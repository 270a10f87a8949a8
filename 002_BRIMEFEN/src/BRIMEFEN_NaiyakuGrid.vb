' Helpers that size a C1FlexGrid: one sets every row to the same height, and the overloads set
' either one column's width or every column's width.
Option Strict Off
Option Explicit On
Public Class 内訳グリッド共通処理
	
	Sub Row_Height_Change(ByRef Cange_Grid As C1.Win.C1FlexGrid.C1FlexGrid, ByRef Height_Size As Integer)
		Dim i As Integer
		For i = 0 To Cange_Grid.Rows.Count - 1
			Cange_Grid.Rows(i).Height = Height_Size
			
		Next 
	End Sub
	
	Sub Col_Width_Change(ByRef Cange_Grid As C1.Win.C1FlexGrid.C1FlexGrid, ByRef Col As Integer, ByVal Width_Size As Integer)
		' Assigning Col also moves the grid's current column to the resized one, which is a side
		' effect callers will see.
		Cange_Grid.Col = Col
		Cange_Grid.Cols(Col).Width = Width_Size
	End Sub
	
	Sub Col_Width_Change(ByVal Cange_Grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal Width_Size As Integer)
		Dim i As Integer
		For i = 0 To Cange_Grid.Cols.Count - 1
			Cange_Grid.Cols(i).Width = Width_Size
			
		Next 
	End Sub
End Class
