' Drives Excel through COM for one workbook. The constructor starts an Excel instance with alerts
' off and opens the file, optionally with a password, keeping the workbook and its worksheet
' collection. Sheet_Set chooses the current sheet by name or index, and the Pr_* properties expose
' the raw COM objects. Dispose closes the book without saving, quits Excel and fully releases
' every reference child-first. It then forces a collection, recording any failure in
' getIsDisposedErr.
Option Explicit On 

Imports System.Runtime.InteropServices

Public Class Excel_Operation : Implements IDisposable

#Region "定数定義"
    '* 定数定義
    '-------------------------------------------------------------------------
#End Region

#Region "変数定义"
    '* 变量定义
    '-------------------------------------------------------------------------
    Private disposed As Boolean
    ''' <summary>
    ''' The application, workbook collection, workbook, sheets and current sheet are held as
    ''' separate fields so each COM reference can be released on its own.
    ''' </summary>
    Private xlApp As Excel.Application
    Private xlBooks As Excel.Workbooks
    Private xlBook As Excel.Workbook
    Private xlSheets As Excel.Sheets
    Private xlSheet As Excel.Worksheet
    Private xlRange As Excel.Range

    ''' <summary>
    ''' Set by Dispose when closing the book, quitting Excel or releasing failed; read through
    ''' getIsDisposedErr.
    ''' </summary>
    Private isDisposedErr As Boolean = False

#End Region

#Region "できactブ"
    '----------------------------------------------------------------------
    '* できactブ
    '-------------------------------------------------------------------------
    Public Sub New(ByVal Excel_File_Name As String)

        '* アプリケーションcreate
        '-------------------------------------------------------------------------
        xlApp = New Excel.Application
        xlBooks = xlApp.Workbooks
        disposed = False

        ' Suppresses Excel prompts, such as the save query, so automation doesn't block waiting
        ' for a user.
        xlApp.DisplayAlerts = False

        '* 初期エラー情\set
        '-------------------------------------------------------------------------
        isDisposedErr = False

        '* Excelブック起婴
        '-------------------------------------------------------------------------
        Try
            ' If the open fails, the object disposes itself at once. xlBook is then Nothing, so
            ' its Close call throws, is caught, and getIsDisposedErr becomes True; later Sheet_Set
            ' calls return False.
            xlBook = xlBooks.Open(Excel_File_Name)

            '* sheet
            '-------------------------------------------------------------------------
            xlSheets = xlBook.Worksheets


        Catch ex As COMException
            Me.Dispose()
        End Try


    End Sub
    Public Sub New(ByVal Excel_File_Name As String, ByVal PassWord As String)

        '* アプリケーションcreate
        '-------------------------------------------------------------------------
        xlApp = New Excel.Application
        xlBooks = xlApp.Workbooks
        disposed = False

        xlApp.DisplayAlerts = False

        '* Excelブック起婴
        '-------------------------------------------------------------------------
        Try
            ' The named PassWord argument supplies the open password; the other Open parameters
            ' keep Excel defaults.
            xlBook = xlBooks.Open(Excel_File_Name, PassWord:=PassWord)

            '* sheet
            '-------------------------------------------------------------------------
            xlSheets = xlBook.Worksheets


        Catch ex As COMException
            ' Same self-dispose on failure. isDisposedErr was not reset here, but its field
            ' initializer already made it False.
            Me.Dispose()
        End Try


    End Sub
#End Region

#Region "破をBz"
    '-------------------------------------------------------------------------
    '* 破をBz
    '-------------------------------------------------------------------------
    Public Sub Dispose() Implements IDisposable.Dispose


        ' Repeated calls are no-ops once the Finally has set disposed.
        If Me.disposed Then Exit Sub
        Try

            Try
                ' Release runs from sheet up to application so no child reference keeps Excel
                ' alive after Quit.
                MRComObject(xlSheet)
                MRComObject(xlSheets)
                Try
                    ' False closes the workbook without saving changes.
                    xlBook.Close(False)
                Catch ex As Exception
                    isDisposedErr = True
                End Try
                MRComObject(xlBook)
                MRComObject(xlBooks)
                Try
                    xlApp.Quit()
                Catch e As Exception
                    isDisposedErr = True
                End Try
                MRComObject(xlApp)
            Catch ex As Exception
                isDisposedErr = True
            End Try

        Finally
            ' Runs even after errors, so disposed is always set and runtime wrappers that are no
            ' longer referenced get collected.
            System.GC.Collect()
            Me.disposed = True
        End Try

    End Sub
#End Region

#Region "sheetset"
    '------------------------------------------------------------
    '
    '------------------------------------------------------------
    Public Function Sheet_Set(ByVal Sheet_Name As String) As Boolean
        Try
            ' Item accepts a sheet name here. On any failure, such as an unknown name, it returns
            ' False and leaves the current sheet unchanged.
            xlSheet = CType(xlSheets.Item(Sheet_Name), Excel.Worksheet)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Public Function Sheet_Set(ByVal Sheet_Name As Integer) As Boolean
        Try
            ' An integer index goes to Excel's Item, where sheets are numbered from 1.
            xlSheet = CType(xlSheets.Item(Sheet_Name), Excel.Worksheet)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
#End Region

#Region "P及z"
    '------------------------------------------------------------
    '*PT
    '------------------------------------------------------------
    Public Property Pr_xlApp() As Excel.Application
        Get
            Return Me.xlApp
        End Get
        Set(ByVal Value As Excel.Application)
            Me.xlApp = Value
        End Set
    End Property
    Public Property Pr_xlBooks() As Excel.Workbooks
        Get
            Return Me.xlBooks
        End Get
        Set(ByVal Value As Excel.Workbooks)
            Me.xlBooks = Value
        End Set
    End Property

    Public Property Pr_xlBook() As Excel.Workbook
        Get
            Return Me.xlBook
        End Get
        Set(ByVal Value As Excel.Workbook)
            Me.xlBook = Value
        End Set
    End Property
    Public Property Pr_xlSheets() As Excel.Sheets
        Get
            Return Me.xlSheets
        End Get
        Set(ByVal Value As Excel.Sheets)
            Me.xlSheets = Value
        End Set
    End Property

    Public Property Pr_xlSheet() As Excel.Worksheet
        Get
            Return Me.xlSheet
        End Get
        Set(ByVal Value As Excel.Worksheet)
            Me.xlSheet = Value
        End Set
    End Property
    Public Property Pr_xlRange() As Excel.Range
        Get
            Return Me.xlRange
        End Get
        Set(ByVal Value As Excel.Range)
            Me.xlRange = Value
        End Set
    End Property
#End Region

#Region "エラー情\取得"
    '------------------------------------------------------------
    '* エラー情\set
    '------------------------------------------------------------
    Public ReadOnly Property getIsDisposedErr() As Boolean
        Get
            Return isDisposedErr
        End Get
    End Property

#End Region

#Region "データCOM破"
    ''' <summary>
    ''' Releases a caller's COM object and returns Nothing, allowing x = Data_Remove(x). The ByRef
    ''' argument is also cleared.
    ''' </summary>
    Public Function Data_Remove(ByRef objCom As Object) As Object
        MRComObject(objCom)
        Return Nothing
    End Function


#End Region

#Region "O庸jobCOM変数オL放処理"
    ''' <summary>
    ''' Calls ReleaseComObject until the count reaches 0, dropping every reference the wrapper
    ''' holds. Errors are swallowed. The Finally clears the ByRef argument, which copies Nothing
    ''' back into the field passed in.
    ''' </summary>
    Private Sub MRComObject(ByRef objCom As Object)
        If objCom Is Nothing Then Exit Sub

        Try
            Dim ans As Int32 = 0

            Do
                ans = Marshal.ReleaseComObject(objCom)
            Loop While Not ans = 0

        Catch
        Finally
            objCom = Nothing
        End Try
    End Sub
#End Region


End Class
