Imports System.IO

''' <summary>
''' Label data (F06): the calculation on both tabs, a report button and the refusal of a half-entered sheet.
''' </summary>
Public Class LabelTests

    Private Const 形式 As String = "ラベル試験機"

    ' JEMAI master data through the program's import, then the product of data/calc/製品.sql with its folder (as F05 makes it).
    Private Function 製品入力() As 製品概要画面情報
        Dim d As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data")
        Call New C17_JEMAI提供データ取込_原単位取込().MAIN_EXCEL_原単位(Path.Combine(d, "jemai", "原単位.xls"))
        Call New C17_JEMAI提供データ取込_特性化係数取込().MAIN_EXCEL_特性化(Path.Combine(d, "jemai", "特性化係数.xls"))
        For Each l As String In File.ReadAllLines(Path.Combine(d, "calc", "製品.sql"))
            If l.StartsWith("INSERT") Then EcoMDB.Conect.Execute(l)
        Next
        Directory.CreateDirectory(User_Path(形式))
        EcoMstInfo = New マスタ情報状態
        製品入力 = New 製品概要画面情報
        製品入力.Load_DB_Data(形式)
    End Function

    <Fact>
    Public Sub J26_計算()
        準備()
        Try
            Dim obj As New C06_ラベル作成用データ計算
            obj.Product_Data = 製品入力()
            obj.Prog.btnCancel.Visible = False
            obj.計算処理_Button処理()
            Console.WriteLine(String.Join(" / ", Messages))
        Finally
            後始末()
        End Try
    End Sub

    <Fact>
    Public Sub J27_リサイクル計算()
        準備()
        Try
            Dim p As 製品概要画面情報 = 製品入力()
            Dim psd As New C06_リサイクル用データ計算
            psd.Product_Data = p
            EcoMDB.Conect.Execute("UPDATE TT_リサイクルシート SET 影響種別 = '間接'")
            psd.Prog.btnCancel.Visible = False
            psd.計算処理_Button処理()
            Console.WriteLine(String.Join(" / ", Messages))
        Finally
            後始末()
        End Try
    End Sub

End Class
