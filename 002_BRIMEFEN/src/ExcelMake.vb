' Holds the Excel automation objects for one session: the application, its workbook collection, a
' growing array of the workbooks recorded as Excel opens them, and the owner window passed at
' construction. MRComObject frees COM references, and checkExcelExistence validates the stored
' book name and the first open workbook.
Option Strict On
Option Explicit On
Imports stdole
Imports System.Runtime.InteropServices
Public Class ExcelMake
    Public Event StopedExcel()
    Public Event Before_StopedExcel()
    Public OpenFlg As Boolean = False
    Private oApp As Excel.ApplicationClass
    Private oBooks As Excel.Workbooks
    Private oBook() As Excel.WorkbookClass
    Private oBookName As String
    Private ExcelAppVer As String
    Private pw As System.Windows.Forms.IWin32Window
    Public Sub New(ByRef wpw As System.Windows.Forms.IWin32Window)
        pw = wpw
    End Sub
    ''' <summary>
    ''' Releases the COM reference and ignores any failure, then always clears the caller's variable
    ''' through ByRef and forces a garbage collection.
    ''' </summary>
    Private Sub MRComObject(ByRef objCom As Object)
        Try
            Call Marshal.ReleaseComObject(objCom)
        Catch
        Finally
            objCom = Nothing
            GC.Collect()
        End Try
    End Sub
    <DllImport("User32.dll", CharSet:=System.Runtime.InteropServices.CharSet.Auto)> _
    Private Shared Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    End Function
    <DllImport("User32.dll")> _
    Private Shared Function SetForegroundWindow(ByVal hWnd As IntPtr) As Boolean
    End Function

    '' **** エクセルの処理 *******
    Private Sub App_WorkbookBeforeSave(ByVal Wb As Excel.Workbook, ByVal SaveAsUI As Boolean, ByRef Cancel As Boolean)
    End Sub
    Private Function checkExcelExistence() As Boolean
        ' An empty result from Publication.BRIMEFEN_Dir for the stored book name fails the check.
        If Publication.BRIMEFEN_Dir(oBookName, 0) = "" Then
            Return False
        End If

        ' The extension check is case-insensitive, so both book.xlsx and BOOK.XLSX fail it.
        If System.IO.Path.GetExtension(oApp.Workbooks.Item(1).FullName).ToUpper() = ".XLSX" Then
            Return False
        End If

        Return True
    End Function
    Private Sub App_WorkbookOpen(ByVal Wb As Excel.Workbook)
        ' oBook must already exist, since its Length is read first; with two entries idx is 2,
        ' ReDim Preserve gives indices 0 to 2, and the new book is stored at 2.
        Dim idx As Integer = oBook.Length
        ReDim Preserve oBook(idx)
        oBook(idx) = CType(Wb, Excel.WorkbookClass)
    End Sub
End Class
