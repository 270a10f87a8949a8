Option Strict On
Option Explicit On
Partial Public Class ExcelMake
    ''' <summary>
    ''' Started by ExOpen; each tick checks that the Excel it opened still shows the book.
    ''' </summary>
    Private WithEvents ExTimer As System.Windows.Forms.Timer

    '-----------------------------------------------------------------
    ' エクセルを表示してブックを開くメソッド
    ' 戻り値 : 0 = 開いた, 1 = Excelを起動できない, 2 = ブックを開けない
    '-----------------------------------------------------------------
    Public Function ExOpen(ByVal BookName As String) As Integer
        ' The name is stored before Excel starts, so it is set even when 1 or 2 is returned.
        oBookName = BookName
        Try
            oApp = CType(CreateObject("Excel.Application"), Excel.ApplicationClass)
        Catch ex As Exception
            Call Publication.EMsg.Eco_MsgBox_Cri(pw, "Excelを起動できません。" & vbCr & ex.Message)
            Return 1
        End Try
        Try
            oBooks = oApp.Workbooks
            ' A single-element array holds the one book opened here.
            ReDim oBook(0)
            oBook(0) = CType(oBooks.Open(BookName), Excel.WorkbookClass)
            ' Excel is made visible only after the book opens.
            oApp.Visible = True
        Catch ex As Exception
            ' If the book fails to open, the started Excel is quit so that it is not left running
            ' unseen.
            oApp.Quit()
            oApp = Nothing
            Call Publication.EMsg.Eco_MsgBox_Cri(pw, "ファイル " & BookName & " を開くことが出来ません。" & vbCr & ex.Message)
            Return 2
        End Try
        ' OpenFlg becomes True only on this success path.
        OpenFlg = True
        SetForegroundWindow(FindWindow("XLMAIN", Nothing))
        ExTimer = New System.Windows.Forms.Timer
        ' The timer checks Excel once a second.
        ExTimer.Interval = 1000
        ExTimer.Start()
        Return 0
    End Function

    '-----------------------------------------------------------------
    ' エクセルの終了監視：ブックが閉じられたかExcelが終了したら StopedExcel を通知する
    '-----------------------------------------------------------------
    Private Sub ExTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExTimer.Tick
        ' With AndAlso, checkExcelExistence is called only while Excel is visible, and the tick
        ' returns only when both checks pass.
        Try
            ' Excel が終了していると、ここでのアクセスは例外になる
            If oApp.Visible AndAlso checkExcelExistence() Then Exit Sub
        Catch
        End Try
        ' The timer stops before the events are raised so that no further tick runs during
        ' shutdown.
        ExTimer.Stop()
        ' Before_StopedExcel is raised while oApp is still set.
        RaiseEvent Before_StopedExcel()
        Try
            oApp.Quit()
        Catch
        End Try
        oApp = Nothing
        oBooks = Nothing
        oBook = Nothing
        ' OpenFlg is cleared before StopedExcel, so its handlers see the closed state.
        OpenFlg = False
        RaiseEvent StopedExcel()
    End Sub
End Class
