Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

''' <summary>
''' Each instance drives its own hidden Excel process holding one workbook, in oBook(0).
''' </summary>
Public Class C17_ExcelMake
    Event StopedExcel()
    ''' <summary>
    ''' True only between a successful ExOpen and the next ExClose, and ExClose uses it to skip all
    ''' releasing when nothing is open.
    ''' </summary>
    Public OpenFlg As Boolean = False
    Dim oApp As Excel.ApplicationClass
    Dim oBooks As Excel.Workbooks
    ''' <summary>
    ''' ExOpen sizes this array to one element, and ExClose closes and releases every element it
    ''' holds.
    ''' </summary>
    Dim oBook() As Excel.WorkbookClass
    Dim oBookName As String

    Sub New()

        OpenFlg = False
        oApp = Nothing
        oBooks = Nothing
        oBook = Nothing
        oBookName = Nothing

    End Sub
    '-----------------------------------------------------------------
    ' COMオブジェクトの解放
    '-----------------------------------------------------------------
    Private Sub MRComObject(ByRef objCom As Object)
        ' Errors from ReleaseComObject are swallowed, and the Finally still clears the caller's
        ' ByRef variable, so later IsNothing checks treat it as released.
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(objCom)
        Catch
        Finally
            objCom = Nothing
            ' Forcing a collection lets any other runtime wrappers that still point at the COM
            ' object be finalized as well.
            System.GC.Collect()
        End Try
    End Sub
    ''' <summary>
    ''' Returns False without starting Excel when the file does not exist. On any failure it calls
    ''' ExClose and returns False.
    ''' </summary>
    Public Function ExOpen(ByVal BookName As String, ByVal Passwd As String) As Boolean
        If System.IO.File.Exists(BookName) = False Then
            Return False
        End If
        oBookName = BookName
        Try
            oApp = VB.CreateObject("Excel.Application")
            oApp.Visible = False
            oApp.ScreenUpdating = False
            oBooks = oApp.Workbooks
            ReDim oBook(0)
            ' The fifth positional argument of Workbooks.Open is the password, and the skipped
            ' arguments take Excel's defaults.
            oBook(0) = oBooks.Open(BookName, , , , Passwd)
            ' This is set last, so it becomes True only when every step above has succeeded.
            OpenFlg = True
        Catch ex As Exception
            ' Cleanup happens here because, on an instance that was never opened, OpenFlg is still
            ' False and ExClose would skip these releases.
            If Not IsNothing(oBooks) Then
                MRComObject(oBooks)
            End If
            If Not IsNothing(oApp) Then
                oApp.Quit()
                MRComObject(oApp)
            End If
            ExClose()
            Return False
        End Try
        Return True
    End Function

    '-----------------------------------------------------------------
    ' エクセルを閉じるメソッド
    '-----------------------------------------------------------------
    Public Function ExClose()
        ' OpenFlg becomes True only after the workbook has opened.
        If OpenFlg = True Then
            Dim i As Integer
            For i = 0 To oBook.Length - 1
                ' Closes with False so changes are discarded without a save prompt.
                oBook(i).Close(False)
                MRComObject(oBook(i))
            Next
            ' Releases run in reverse order of creation: workbooks first, then the collection,
            ' then the application after Quit.
            If Not IsNothing(oBooks) Then
                MRComObject(oBooks)
            End If
            If Not IsNothing(oApp) Then
                oApp.Quit()
                MRComObject(oApp)
            End If
            OpenFlg = False
        End If
    End Function

    '-----------------------------------------------------------------
    ' オープンしているブックのシート一覧を取得する
    '-----------------------------------------------------------------
    Public Function GetSheetsName() As String()
        ' This needs a successful ExOpen first, because otherwise oBook is Nothing and the access
        ' below throws.
        Dim mCount As Integer
        Dim i As Integer
        Dim mAry() As String
        ' Excel's Sheets collection is 1-based and the array is 0-based. With 3 sheets, Item(1..3)
        ' goes to mAry(0..2).
        mCount = oBook(0).Sheets.Count
        ReDim mAry(mCount - 1)
        For i = 1 To mCount
            mAry(i - 1) = oBook(0).Sheets.Item(i).Name
        Next i
        Return mAry
    End Function

    '-----------------------------------------------------------------
    ' オープンしているブックの指定されたシートの内容を取得する
    '-----------------------------------------------------------------
    Public Function GetArray(ByVal w_Name As String) As Object(,)
        '   データ抽出
        Dim mAry(,) As Object
        Dim oSheet As Excel.Worksheet
        Dim oRange As Excel.Range
        oSheet = oBook(0).Sheets(w_Name)
        ' UsedRange.Value returns a 1-based two-dimensional array when several cells are used, but
        ' a bare value when only one cell is used.
        oRange = oSheet.UsedRange
        Dim mVal As Object = oRange.Value
        If TypeOf mVal Is Object(,) Then
            mAry = CType(mVal, Object(,))
        Else
            ' The single value is wrapped in a 1-by-1 array with lower bounds of 1, so callers can
            ' index (1,1) in either case; a sheet holding only A1 = 5 gives mAry(1,1) = 5.
            mAry = CType(Array.CreateInstance(GetType(Object), New Integer() {1, 1}, New Integer() {1, 1}), Object(,))
            mAry(1, 1) = mVal
        End If
        ' Only the range and sheet wrappers are released here, so the workbook stays open for
        ' further calls.
        MRComObject(oRange)
        MRComObject(oSheet)
        Return mAry
    End Function
    '-----------------------------------------------------------------
    ' Null文字列チェック
    '-----------------------------------------------------------------
    Public Function _E(ByRef w_str As Object) As String
        ' Nothing becomes an empty string, and any other value goes through CStr, so 12 gives
        ' "12".
        If IsNothing(w_str) Then Return ""
        Return CStr(w_str)

    End Function
    ' 原単位取込での呼び名（_E と同じ）
    Public Function BC(ByRef w_str As Object) As String
        ' Returns exactly what _E returns for the same argument.
        Return _E(w_str)
    End Function
End Class
