' Holds the product name and number and a list of part-assembly numbers, and turns that list into
' OR-joined filter text. Assigning Bukumi_No rebuilds Bukumi_Or_SQL using the column 部組NO.
' Bukumi_Sheet_Get builds the same shape with a column name the caller passes in.
Option Strict Off
Option Explicit On
Public Class C07_解析項目
	#Region " プロパティー定義 "
    Public Prod_Name As String
    Public Prod_No As String
    Public Bukumi_Name As New System.Collections.ArrayList
	
	''' <summary>
	''' The list starts empty, so Bukumi_Sheet_Get can be called before the setter is ever used.
	''' </summary>
	Private _Bukumi_No As New System.Collections.ArrayList
	Public Property Bukumi_No() As System.Collections.ArrayList
		Get
			Bukumi_No = _Bukumi_No
		End Get
		Set(ByVal Value As System.Collections.ArrayList)
			Dim Member As String
			Dim Index As Boolean
			
			' An empty list leaves Bukumi_Or_SQL at its previous value. For the numbers 3 and 7,
			' the loop produces "(部組NO=3 OR 部組NO=7)", with the values left unquoted.
			_Bukumi_No = Value
			
			If _Bukumi_No.Count > 0 Then
				Index = True
                For Each Member In _Bukumi_No
                    If Index Then
                        Index = False
                        Bukumi_Or_SQL = "("
                    Else
                        Bukumi_Or_SQL = Bukumi_Or_SQL & " OR "
                    End If
                    Bukumi_Or_SQL = Bukumi_Or_SQL & "部組NO=" & Member
                Next Member
				Bukumi_Or_SQL = Bukumi_Or_SQL & ")" 
			End If
		End Set
	End Property
	#End Region
	
    Public Bukumi_Or_SQL As String
	
	Function Bukumi_Sheet_Get(ByRef Src_name As String) As String
		Dim Member As String
		Dim Index As Boolean
		
		' An empty list returns Nothing. For Src_name "X" and the members 1 and 2, the result is
		' "(X=1 OR X=2)".
		If _Bukumi_No.Count > 0 Then
			Index = True
            For Each Member In _Bukumi_No
                If Index Then
                    Index = False
                    Bukumi_Sheet_Get = "("
                Else
                    Bukumi_Sheet_Get = Bukumi_Sheet_Get & " OR "
                End If
                Bukumi_Sheet_Get = Bukumi_Sheet_Get & Src_name & "=" & Member
            Next Member
			Bukumi_Sheet_Get = Bukumi_Sheet_Get & ")" 
		End If
	End Function
End Class
