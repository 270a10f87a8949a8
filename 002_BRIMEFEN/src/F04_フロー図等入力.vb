' Shows the product number and the path of a workbook derived from the product's type, then opens
' that workbook in Excel through ExcelMake. While Excel runs, the back and open buttons stay
' disabled; ExcelMake's stop event re-enables them and brings this form to the front. On first
' activation the owner form is hidden, and the back button shows it again. The form can only be
' closed through the back button, because the close box is removed and other close attempts are
' cancelled.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Public Class F04_フロー図等入力
	Inherits System.Windows.Forms.Form
	Dim ex As ExcelMake
    Dim Product_Data As 製品概要画面情報
    Dim Excel_Path As String

    Private ShownFlg As Boolean   '画面をモードレスで１回だけ表示する為のフラグ
    Private bBackButtonPushed As Boolean = False
#Region " フォームを閉じれなくする記述 "
    Private Declare Function GetSystemMenu Lib "USER32.DLL" (ByVal hWnd As IntPtr, ByVal bRevert As Integer) As IntPtr
    Private Declare Function RemoveMenu Lib "USER32.DLL" (ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer

    Private Shared SC_CLOSE As Integer = &HF060
    Private Shared MF_BYCOMMAND As Integer = &H0

    Public Sub New(ByRef p As 製品概要画面情報)

        Me.New()

        ' Removing SC_CLOSE from the system menu disables the title-bar close box, and the Closing
        ' handler cancels other close requests.
        Dim sysMenu As IntPtr = GetSystemMenu(Me.Handle, 0)
        RemoveMenu(sysMenu, SC_CLOSE, MF_BYCOMMAND)
        ' Load reads Product_Data's fields, so it is set here before the form is shown.
        Product_Data = p


    End Sub
#End Region

    Protected Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

	Private Sub F07_Button_F12_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F07_Button_F12.Click
        If Me.Owner Is Nothing OrElse Me.Owner.IsDisposed Then
            '何もしない
        Else
            Me.Owner.Show()
        End If

        ' The flag must be set before Close, because the Closing handler cancels every close
        ' without it.
        bBackButtonPushed = True 'フラグON
        Me.Close()

	End Sub

    Private Sub F04_フロー図等入力_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        製品形式_TextBox1.Text = Product_Data.Product_No
        '' 選択時点でフラグは0
        ShownFlg = False

        Excel_Path = User_Path(Product_Data.katashiki_J) & "\内訳シート.xls"

        F04_Excel_Path_Text.Text = Excel_Path

        製品形式_TextBox1.BackColor = System.Drawing.Color.FromArgb((CType(CType(192, Byte), Integer)), (CType(CType(192, Byte), Integer)), (CType(CType(192, Byte), Integer)))
        F04_Excel_Path_Text.BackColor = System.Drawing.Color.FromArgb((CType(CType(192, Byte), Integer)), (CType(CType(192, Byte), Integer)), (CType(CType(192, Byte), Integer)))

    End Sub

    Private Sub F04_Button_buhin_disp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F04_Button_buhin_disp.Click
        Dim i As Integer

        ' A True result is treated as a missing or unopenable file, and Excel is not started.
        If FileStatusCheck(Excel_Path) Then
            EMsg.Eco_MsgBox_Cri("ファイル " & Excel_Path & "が存在しないか開くことが出来ません")
        Else
            '１つめのExcel
            ex = New ExcelMake(Me)
            ' Handlers are attached before ExOpen, and a nonzero result removes them again, so a
            ' failed open leaves none attached.
            AddHandler ex.StopedExcel, AddressOf F04_Excel_Stop_Func
            '次のExcelを開く前に、前のExcelが確かに何も実行してないことを確認するイベント
            AddHandler ex.Before_StopedExcel, AddressOf F04_Excel_Before_Stop_Func

            i = ex.ExOpen(Excel_Path)
            Select Case i
                Case 0 'OK 
                    ' Both buttons stay disabled until F04_Excel_Stop_Func runs, so neither going
                    ' back nor a second open can happen while the workbook is open.
                    F07_Button_F12.Enabled = False
                    Me.F04_Button_buhin_disp.Enabled = False

                Case Else 'NG
                    RemoveHandler ex.StopedExcel, AddressOf F04_Excel_Stop_Func
                    RemoveHandler ex.Before_StopedExcel, AddressOf F04_Excel_Before_Stop_Func

            End Select

        End If

    End Sub
    'Excelが終了する前に（つまり新しいExcelが始まる前に）まず行うまたは 確認する処理
    Private Sub F04_Excel_Before_Stop_Func()
        'フォアグラウンドにもってきます(Excelの終了よりせかされる可能性が高い Me)
        Me.TopMost = True
        ' Setting TopMost and pumping messages raises the form to the front, and clearing it
        ' afterwards lets other windows cover it again.
        System.Windows.Forms.Application.DoEvents()
        Me.TopMost = False
        Me.Focus()
        System.Windows.Forms.Application.DoEvents()
    End Sub
    Private Sub F04_Excel_Stop_Func()
        '使い終わったら削除
        RemoveHandler ex.StopedExcel, AddressOf F04_Excel_Stop_Func
        RemoveHandler ex.Before_StopedExcel, AddressOf F04_Excel_Before_Stop_Func
        'フォアグラウンドにもってきます
        Me.TopMost = True
        System.Windows.Forms.Application.DoEvents()
        Me.TopMost = False
        Me.F07_Button_F12.Enabled = True
        Me.F04_Button_buhin_disp.Enabled = True

    End Sub
    Private Sub F04_フロー図等入力_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        '初回表示時
        If Not ShownFlg Then
            If Me.Owner Is Nothing OrElse Me.Owner.IsDisposed Then
                '何もしない
            Else

                Me.Owner.Hide()
                'フォアグラウンドにもってきます
                Me.TopMost = False
            End If

            ShownFlg = True

        End If
    End Sub
    Private Sub F04_フロー図等入力_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If bBackButtonPushed Then
            ''処理なし
        Else
            e.Cancel = True 'ウィンドウを閉じることをキャンセル
        End If

    End Sub

End Class
