' Implements a user control that opens a dialog for the recorded stage, and records whether the
' control has been disposed so callers can check it through IsAltF4. Its nested 重量設定 class splits
' the columns of a two-dimensional data array into two index ranges and hands one range to each of
' two threads before refreshing a grid. The structures group product, DS and weight records with
' their counts, and the delegates declare signatures for sheet, screen-lock, CSV and close events.
Partial Public Class F03_製品用

    Inherits System.Windows.Forms.UserControl

#Region " コンボ_計上ステージ "

    Private Sub F03_Button_製品_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles F03_Button_計上ステージ.Click
        Dim obj As New F03_計上ステージ表示
        ' The dialog receives the fixed label "製品用" and the combo's current text before being
        ' shown modally, and it is disposed only after it closes.
        obj.ステージ名称入力("製品用", F03_Combo_計上ステージ.Text)
        obj.ShowDialog(Me)
        obj.Dispose()
        obj = Nothing
    End Sub

    Private Sub F03_製品用_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        _IsDisposed = True 'Altキーによるコントロールのdispose対策
    End Sub
    Public ReadOnly Property IsAltF4() As Boolean
        Get
            ' The value is true only after the Disposed handler has run.
            Return _IsDisposed
        End Get
    End Property
#End Region

    Private Partial Class 重量設定
        Private F03_Grid_材料分類質量 As C1.Win.C1FlexGrid.C1FlexGrid
        Private Data As Object(,)
        Private i1 As Integer
        Private i2 As Integer
        ''' <summary>
        ''' A value of -1 marks a range with no columns, and it stays -1 when the data has no
        ''' columns.
        ''' </summary>
        Private num1 As Integer = -1
        Private num2 As Integer = -1
        Private hMutex As New System.Threading.Mutex(False, "材料分類質量")

        Public Sub New(ByRef w_F03_Grid_材料分類質量 As C1.Win.C1FlexGrid.C1FlexGrid, ByRef w_Data As Object(,))
            F03_Grid_材料分類質量 = w_F03_Grid_材料分類質量
            Data = w_Data
            Dim cnt As Integer = UBound(Data, 2) + 1
            If cnt = 0 Then
                Return
            End If
            i1 = 0
            ' For 5 columns, num1 = 2 - 1 + 1 = 2, so the first range is 0..2 and the second is
            ' 3..4. For 1 column, the second range stays empty because num2 keeps -1.
            num1 = cnt \ 2 - 1 + cnt Mod 2
            If cnt \ 2 > 0 Then
                i2 = num1 + 1
                num2 = UBound(Data, 2)
            End If
        End Sub

        Public Sub Start()
            Dim th1 As New System.Threading.Thread(AddressOf SetProc1)
            th1.Name = "質量入力1"
            Dim th2 As New System.Threading.Thread(AddressOf SetProc2)
            th2.Name = "質量入力2"
            th1.Start()
            th2.Start()
            ' Both joins finish before Update, so the grid is refreshed only once both threads
            ' have ended.
            th1.Join()
            th2.Join()
            F03_Grid_材料分類質量.Update()
        End Sub
    End Class

    ''' <summary>
    ''' DS_Cnt is stored separately from the DS_Data array.
    ''' </summary>
    Private Structure DS_Table
        Public DS_Data() As Seihin_DS_Table
        Public DS_Cnt As Short
    End Structure

    Public Delegate Sub GetCsvDataEventHandler()

    Private Structure Juryo_Table
        Public Juryo_Data() As Seihin_Juryo_Table
        Public Juryo_Cnt As Short
    End Structure

    Public Structure List_Table
        Public Data() As String
        Public Cnt As Short
    End Structure

    Public Delegate Sub ScreenLockEventHandler(ByVal EnableFlg As Boolean)

    Private Structure Seihin_DS_Table
        Public Seihin_NO As Short
        Public Sheet_NO As Short
        Public DS_NO As Short
        Public Seq_NO As Short
        Public DS_Name_J As String
        Public DS_Name_E As String
        Public Kubun As Short
        Public DS_Key As String
    End Structure

    Private Structure Seihin_Data_Table
        Public Seihin_NO As Short
        Public Sheet_NO As String
        Public Sheet_Name As String
        Public Keijou_Stage As String
        Public Jishisya As String
        Public Kinyu As String
        Public Houkoku As String
        Public Chousa As String
        Public Kaishi As String
        Public Syuryo As String
        Public Keijou_Stage_NO As Short
    End Structure

    Private Structure Seihin_Juryo_Table
        Public Seihin_NO As Short
        Public Sheet_NO As Short
        Public Kousei_NO As Short
        Public DS_NO As Short
        Public Juryo_NO As Short
        Public Juryo As Double
        Public Row_No As Short
        Public Col_No As Short
    End Structure

    Private Structure Seihin_Table
        Public Seihin_Data As Seihin_Data_Table
        Public Seihin_Cnt As Short
    End Structure

    Public Delegate Sub SheetAddEventHandler(ByVal NewSheetName As String)
    Public Delegate Sub SheetDeleteEventHandler(ByVal DelSheetName As String)
    Public Delegate Sub 内訳CloseEventHandler()
End Class
