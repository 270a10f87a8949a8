' Defines a Debugging constant and a class holding one public string, Read.
#Const Debugging = 1

Imports System
#Region "InitFileX"
Public Class InitFile
    Public Read As String
End Class
#End Region
