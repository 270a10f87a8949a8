Option Strict Off
Option Explicit On
Imports System.Drawing.Text
Partial Public Class C17_JEMAI提供データ取込_原単位取込
    Inherits C17_JEMAI提供データ取込_共通
    Public Prog As New IDE.WaitDialog
    'Excelデｰﾀ取込み処理（原単位シート）｜ 処理経過表示更新  ||
    Public Function 処理経過表示更新(ByRef msg As String) As Integer
        Dim myMsg As String
        Prog.ProgressValue += 1
        myMsg = msg
        Prog.SubMsg = myMsg & "  処理中..."
        System.Windows.Forms.Application.DoEvents()
        Return 0
    End Function
    '新しい取込み処理（データのチェック)  |||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||
    Public Function New_EXCEL_確認_原単位(ByRef FileName As String, ByRef myFileName As String, ByRef mySheetName() As String) As Short
        Dim EX As New C17_ExcelMake
        Dim MsgStr1, MsgStr2, MsgStr3, mytitle As String
        Dim RtnVal As Object = Nothing
        Dim Sld As Short
        If EX.ExOpen(FileName, "567354") = False Then Return -1
        mySheetName = EX.GetSheetsName()
        RtnVal = EX.GetArray(mySheetName(0))
        EX.ExClose()
        If IsNothing(RtnVal) = False Then
            If RtnVal(12, 1) < "051215" Then
                MsgStr1 = "選択された原単位のバージョンが Ver.051215 より以前の原単位が指定されました。"
                MsgStr2 = vbCr & "原単位取込み処理を中止します。"
                MsgStr3 = vbCr & "( " & FileName & " )"
                EMsg.Eco_MsgBox_Exc(MsgStr1 & MsgStr2 & MsgStr3)
                Return -1
            End If
        End If
        If IsNothing(RtnVal) = False Then
            If RtnVal(15, 1) <> "ＰＥＩＤＳシート縦軸" Then
                MsgStr1 = "選択されたファイルの形式が取り込み形式と異なります。"
                MsgStr2 = vbCr & "確認してください。"
                MsgStr3 = vbCr & "( " & FileName & " )"
                EMsg.Eco_MsgBox_Exc(MsgStr1 & MsgStr2 & MsgStr3)
                Return -1
            End If
        Else
            MsgStr1 = "選択されたファイルの形式が取り込み形式と異なります。"
            MsgStr2 = vbCr & "確認してください。"
            MsgStr3 = vbCr & "( " & FileName & " )"
            EMsg.Eco_MsgBox_Exc(MsgStr1 & MsgStr2 & MsgStr3)
            Return -1
        End If
        Call MRComObject(RtnVal)

        On Error GoTo sakusei
        If BRIMEFEN_Dir(myFileName, 0) <> "" Then
            Call FileCopy(myFileName, myFileName & "_BK")
            Call Kill(myFileName)
            If BRIMEFEN_Dir(FileName, 0) = "" Then
                Call FileCopy(myFileName & "_BK", myFileName)
            Else
                Call FileCopy(FileName, myFileName)
            End If
        Else
            Call FileCopy(FileName, myFileName)
        End If

        Return 0
sakusei:
        If Err.Number = 70 Then
            On Error GoTo 0
            Call Err.Clear()
            Return 0
        Else
            On Error GoTo 0
            MsgBox(Err.Description, MsgBoxStyle.Exclamation)
            Call Err.Clear()
            Return -1
        End If

    End Function
    '原単位のEXCELの検出データを追加する |||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||||
    Public Function EXCEL_DATA_GET_原単位(ByRef Data_Table1(,) As String, _
                                        ByRef Data_Table2(,) As String, _
                                        ByRef Data_Table3(,) As String, _
                                        ByRef Data_Table4(,) As String, _
                                        ByRef Data_Table5(,) As String, _
                                        ByRef Data_Table6(,) As String, _
                                        ByRef Data_Table7(,) As String, _
                                        ByRef myFileName As String, _
                                       ByVal mySheetNames() As String) As Short
        Dim EX As New C17_ExcelMake
        'ADD-START 2006/01/19
        Dim strConversion As String
        'ADD-END 2006/01/19

        Dim Max_Count As Integer
        Dim Prog_Max_Count As Integer
        Dim I_Count As Integer
        Dim J_Count As Integer
        Dim SHEET_NO As Integer
        Dim Sheet_Name As String
        Dim I As Integer
        Dim RowsCount As Integer
        Dim ColumnsCount As Integer
        Dim OldR As Integer
        Dim J As Integer
        'Sagyou追加
        Dim mysagyou As Integer
        Dim myStr As String
        Dim myDotArray() As String
        Dim Sld As Short
        Dim RtnVal As System.Array = Nothing
        Dim strSpace() As Char

        'プログレスバー追加
        Prog.MainMsg = "ただいま原単位取り込み中です。しばらくお待ちください。"
        Prog.SubMsg = ""
        Prog.ProgressMsg = ""
        Prog.ProgressMin = 0
        Prog.ProgressStep = 1
        Prog.btnCancel.Visible = False
        '--------------

        If EX.ExOpen(myFileName, "567354") = False Then
            Call EMsg.Eco_MsgBox_Exc("原単位ファイルを開くことができません" & vbCr & "( " & myFileName & " )")
            Return -1
        End If
        Dim SubArray() As String
        Dim sagyouchk As Integer = 0
        Dim sagyouchk_r As Integer = 0
        Dim sLine As Integer = 0
        Max_Count = 0
        Dim Muk_CD3 As Integer = 0
        Dim Muk_CD3R As Integer = 0
        Dim CD3flg As Integer = 0
        For Each Sheet_Name In mySheetNames
            '----------------------------------------------------------------------
            ' OPENしたSHEETの指定
            '----------------------------------------------------------------------
            RtnVal = EX.GetArray(Sheet_Name)
            'AddEnd 2005/11/25
            I_Count = RtnVal.GetLength(0)
            J_Count = RtnVal.GetLength(1)
            'GET EXCEL DATA AXIS SET
            'AddEnd 2005/11/25
            sagyouchk = 0
            Muk_CD3R = 0
            CD3flg = 0
            If EX.BC(RtnVal(15, 1)) = "ＰＥＩＤＳシート縦軸" Then
                Prog.Show()
                Prog_Max_Count = (I_Count - 7 - 17) * (J_Count - 17) + 1
                Prog.ProgressMax = Prog_Max_Count
                Prog.ProgressValue = 0
                System.Windows.Forms.Application.DoEvents()
                Call 処理経過表示更新("シート名称 : " & Sheet_Name)
                Do
                    Prog.ProgressValue += 1
                    If CD3flg = 0 Then
                        'CODE3・a
                        If EX.BC(RtnVal(18, 10)).Length = 0 Then Exit Do
                        '区分・a
                        If EX.BC(RtnVal(9, 18)).Length = 0 Then Exit Do

                        CD3flg = 1
                        If Muk_CD3 = 0 Then
                            Muk_CD3 = 1
                        Else
                            Muk_CD3 = 2
                            sLine = sLine + 1
                        End If
                    Else
                        'CODE3・a,b,c
                        If EX.BC(RtnVal(18 + Muk_CD3R + 1, 10)).Length = 0 Then
                            Muk_CD3R = 0
                            '区分・a,b,c
                            If J_Count < 18 + sagyouchk + 1 Then Exit Do
                            If EX.BC(RtnVal(9, 18 + sagyouchk + 1)).Length = 0 Then Exit Do
                            'シーケンスNO(行に関係あり) NULL以外は１で検証(縦軸カウント)
                            sagyouchk = sagyouchk + 1
                        Else
                            Muk_CD3R = Muk_CD3R + 1
                        End If
                        sLine = sLine + 1
                    End If
                    'NULL以外は１で検証(値カウント)
                    If EX.BC(RtnVal(18 + Muk_CD3R, 18 + sagyouchk)).Length <> 0 Then
                        ReDim Preserve Data_Table1(9, UBound(Data_Table1, 2) + 1)
                        Max_Count = UBound(Data_Table1, 2)
                        '原単位キー作成
                        myStr = StrConv(EX.BC(RtnVal(9, 18 + sagyouchk)), VbStrConv.Narrow)
                        myDotArray = myStr.Split("-")
                        Data_Table1(1, Max_Count) = myDotArray(0).PadLeft(4, "0") & "-" & _
                                                    myDotArray(1).PadLeft(4, "0") & "-" & _
                                                    myDotArray(2).PadLeft(4, "0")
                        Data_Table1(2, Max_Count) = myDotArray(0)
                        Data_Table1(3, Max_Count) = myDotArray(1)
                        Data_Table1(4, Max_Count) = myDotArray(2)
                        'シーケンスNO
                        Data_Table1(5, Max_Count) = StrConv(EX.BC(RtnVal(10, 18 + sagyouchk)), VbStrConv.Narrow)
                        '縦軸キー作成
                        myStr = StrConv(EX.BC(RtnVal(18 + Muk_CD3R, 10)), VbStrConv.Narrow)
                        myDotArray = myStr.Split("-")
                        Data_Table1(6, Max_Count) = myDotArray(0).PadLeft(4, "0") & "-" & _
                                                    myDotArray(1).PadLeft(4, "0") & "-" & _
                                                    myDotArray(2).PadLeft(4, "0")
                        Data_Table1(7, Max_Count) = StrConv(EX.BC(RtnVal(18 + Muk_CD3R, 11)), VbStrConv.Narrow)
                        Data_Table1(8, Max_Count) = EX.BC(RtnVal(18 + Muk_CD3R, 17))
                        Data_Table1(9, Max_Count) = EX.BC(RtnVal(18 + Muk_CD3R, 18 + sagyouchk))
                    End If
                    'NULL以外は１で検証(行カウント)
                    If EX.BC(RtnVal(18 + Muk_CD3R + 1, 10)).Length = 0 Then
                        ReDim Preserve Data_Table2(22, UBound(Data_Table2, 2) + 1)
                        Max_Count = UBound(Data_Table2, 2)
                        '原単位キー作成
                        myStr = StrConv(EX.BC(RtnVal(9, 18 + sagyouchk)), VbStrConv.Narrow)
                        myDotArray = myStr.Split("-")
                        Data_Table2(1, Max_Count) = myDotArray(0).PadLeft(4, "0") & "-" & _
                                                    myDotArray(1).PadLeft(4, "0") & "-" & _
                                                    myDotArray(2).PadLeft(4, "0")
                        Data_Table2(2, Max_Count) = myDotArray(0)
                        Data_Table2(3, Max_Count) = myDotArray(1)
                        Data_Table2(4, Max_Count) = myDotArray(2)
                        '行内容取得
                        Data_Table2(5, Max_Count) = StrConv(EX.BC(RtnVal(10, 18 + sagyouchk)), VbStrConv.Narrow)
                        Data_Table2(6, Max_Count) = EX.BC(RtnVal(11, 18 + sagyouchk))
                        Data_Table2(7, Max_Count) = EX.BC(RtnVal(12, 18 + sagyouchk))
                        Data_Table2(8, Max_Count) = EX.BC(RtnVal(13, 18 + sagyouchk))
                        Data_Table2(9, Max_Count) = EX.BC(RtnVal(14, 18 + sagyouchk))
                        Data_Table2(10, Max_Count) = EX.BC(RtnVal(15, 18 + sagyouchk))
                        Data_Table2(11, Max_Count) = EX.BC(RtnVal(17, 18 + sagyouchk))
                        '個別No 0:1 変換
                        myStr = StrConv(EX.BC(RtnVal(4, 18 + sagyouchk)), VbStrConv.Narrow)
                        If Len(myStr) = 0 Or myStr = "0" Then
                            myStr = "0"
                        Else
                            myStr = "1"
                        End If
                        Data_Table2(18, Max_Count) = myStr
                        myStr = StrConv(EX.BC(RtnVal(5, 18 + sagyouchk)), VbStrConv.Narrow)
                        If Len(myStr) = 0 Or myStr = "0" Then
                            myStr = "0"
                        Else
                            myStr = "1"
                        End If
                        Data_Table2(19, Max_Count) = myStr
                        myStr = StrConv(EX.BC(RtnVal(6, 18 + sagyouchk)), VbStrConv.Narrow)
                        If Len(myStr) = 0 Or myStr = "0" Then
                            myStr = "0"
                        Else
                            myStr = "1"
                        End If
                        Data_Table2(20, Max_Count) = myStr
                        myStr = StrConv(EX.BC(RtnVal(7, 18 + sagyouchk)), VbStrConv.Narrow)
                        If Len(myStr) = 0 Or myStr = "0" Then
                            myStr = "0"
                        Else
                            myStr = "1"
                        End If
                        Data_Table2(21, Max_Count) = myStr
                        myStr = StrConv(EX.BC(RtnVal(8, 18 + sagyouchk)), VbStrConv.Narrow)
                        If Len(myStr) = 0 Or myStr = "0" Then
                            myStr = "0"
                        Else
                            myStr = "1"
                        End If
                        Data_Table2(22, Max_Count) = myStr
                        '単一品目 0:1 変換
                        Data_Table2(12, Max_Count) = EX.BC(RtnVal(18 + Muk_CD3R + 1, 18 + sagyouchk)) '製品用
                        Data_Table2(13, Max_Count) = EX.BC(RtnVal(18 + Muk_CD3R + 2, 18 + sagyouchk)) 'サイト用
                        Data_Table2(14, Max_Count) = EX.BC(RtnVal(18 + Muk_CD3R + 3, 18 + sagyouchk)) '物流
                        Data_Table2(15, Max_Count) = EX.BC(RtnVal(18 + Muk_CD3R + 4, 18 + sagyouchk)) '使用
                        Data_Table2(16, Max_Count) = EX.BC(RtnVal(18 + Muk_CD3R + 5, 18 + sagyouchk)) '廃棄
                        Data_Table2(17, Max_Count) = EX.BC(RtnVal(18 + Muk_CD3R + 6, 18 + sagyouchk)) 'リサイクル
                        'リサイクルを加える
                    End If

                    'CODE3  Sagyou：a でにNULL以外
                    If sagyouchk = 0 And Muk_CD3 = 1 Then
                        If EX.BC(RtnVal(18 + Muk_CD3R, 3)).Length <> 0 Then
                            ReDim Preserve Data_Table3(3, UBound(Data_Table3, 2) + 1)
                            Max_Count = UBound(Data_Table3, 2)
                            Data_Table3(1, Max_Count) = StrConv(EX.BC(RtnVal(18 + Muk_CD3R, 3)), VbStrConv.Narrow)
                            Data_Table3(2, Max_Count) = EX.BC(RtnVal(18 + Muk_CD3R, 1))
                            Data_Table3(3, Max_Count) = EX.BC(RtnVal(18 + Muk_CD3R, 2))
                        End If

                        'NULL以外は１で検証
                        If EX.BC(RtnVal(18 + Muk_CD3R, 6)).Length <> 0 Then
                            ReDim Preserve Data_Table4(4, UBound(Data_Table4, 2) + 1)
                            Max_Count = UBound(Data_Table4, 2)
                            Data_Table4(1, Max_Count) = Data_Table3(1, UBound(Data_Table3, 2))
                            Data_Table4(2, Max_Count) = StrConv(EX.BC(RtnVal(18 + Muk_CD3R, 6)), VbStrConv.Narrow)
                            Data_Table4(3, Max_Count) = EX.BC(RtnVal(18 + Muk_CD3R, 4))
                            Data_Table4(4, Max_Count) = EX.BC(RtnVal(18 + Muk_CD3R, 5))
                        End If
                        'NULL以外は１で検証
                        If EX.BC(RtnVal(18 + Muk_CD3R, 9)).Length <> 0 Then
                            ReDim Preserve Data_Table5(6, UBound(Data_Table5, 2) + 1)
                            Max_Count = UBound(Data_Table5, 2)
                            myStr = StrConv(EX.BC(RtnVal(18 + Muk_CD3R, 10)), VbStrConv.Narrow)
                            myDotArray = myStr.Split("-")
                            Data_Table5(1, Max_Count) = myDotArray(0).PadLeft(4, "0") & "-" & _
                                                        myDotArray(1).PadLeft(4, "0") & "-" & _
                                                        myDotArray(2).PadLeft(4, "0")
                            Data_Table5(2, Max_Count) = Data_Table3(1, UBound(Data_Table3, 2))
                            Data_Table5(3, Max_Count) = Data_Table4(2, UBound(Data_Table4, 2))
                            Data_Table5(4, Max_Count) = StrConv(EX.BC(RtnVal(18 + Muk_CD3R, 9)), VbStrConv.Narrow)
                            Data_Table5(5, Max_Count) = EX.BC(RtnVal(18 + Muk_CD3R, 7))
                            Data_Table5(6, Max_Count) = EX.BC(RtnVal(18 + Muk_CD3R, 8))
                        End If
                        'NULL以外は１で検証
                        If EX.BC(RtnVal(18 + Muk_CD3R, 14)).Length <> 0 Then
                            ReDim Preserve Data_Table6(8, UBound(Data_Table6, 2) + 1)
                            Max_Count = UBound(Data_Table6, 2)
                            myStr = StrConv(EX.BC(RtnVal(18 + Muk_CD3R, 10)), VbStrConv.Narrow)
                            myDotArray = myStr.Split("-")

                            myStr = StrConv(EX.BC(RtnVal(18 + Muk_CD3R, 11)), VbStrConv.Narrow)
                            Data_Table6(1, Max_Count) = myDotArray(0).PadLeft(4, "0") & "-" & _
                                                        myDotArray(1).PadLeft(4, "0") & "-" & _
                                                        myDotArray(2).PadLeft(4, "0") & "-" & _
                                                        myStr.PadLeft(4, "0")
                            Data_Table6(2, Max_Count) = myDotArray(0)
                            Data_Table6(3, Max_Count) = myDotArray(1)
                            Data_Table6(4, Max_Count) = myDotArray(2)
                            Data_Table6(5, Max_Count) = myStr
                            Data_Table6(6, Max_Count) = "0"
                            Data_Table6(7, Max_Count) = EX.BC(RtnVal(18 + Muk_CD3R, 14))
                            Data_Table6(8, Max_Count) = EX.BC(RtnVal(18 + Muk_CD3R, 16))
                        End If
                    End If
                Loop
                'データの取り出し位置(バージョン)
                If EX.BC(RtnVal(12, 1)).Length <> 0 Then
                    ReDim Preserve Data_Table7(1, 1)
                    Data_Table7(1, 1) = EX.BC(RtnVal(12, 1))
                End If
            Else
                Prog.Hide()
                Prog.Close()
                Call EX.ExClose()
                Call EMsg.Eco_MsgBox_Cri("指定されたファイルは原単位ではありません。" & vbLf & "処理を中止します。")
                Return -1
            End If
        Next

        Prog.ProgressValue = Prog_Max_Count
        System.Windows.Forms.Application.DoEvents()
        Prog.Hide()
        Prog.Close()

        Call EX.ExClose()
        '--------------------------------------------------------------------------
        Return 0

    End Function

    Public Function EXCEL_DATA_GET_原単位_old(ByRef Data_Table1(,) As String, _
                                        ByRef Data_Table2(,) As String, _
                                        ByRef Data_Table3(,) As String, _
                                        ByRef Data_Table4(,) As String, _
                                        ByRef Data_Table5(,) As String, _
                                        ByRef Data_Table6(,) As String, _
                                        ByRef Data_Table7(,) As String, _
                                        ByRef myFileName As String, _
                                        ByRef mySheetName() As String) As Short

        On Error GoTo MyErrorS
        Dim INCrementCount As Integer
        Dim Max_Count As Integer
        Dim SHEET_NO As Integer
        Dim Sheet_Name As String
        Dim I As Integer
        Dim RowsCount As Integer
        Dim ColumnsCount As Integer
        Dim OldR As Integer
        Dim J As Integer
        'Sagyou追加 
        Dim mysagyou As Integer
        Dim myStr As String
        Dim myDotArray() As String

        Dim ExcelApp As Excel.Application
        Dim ExcelWB As Excel.Workbook
        ExcelApp = CreateObject("Excel.Application")
        ExcelWB = ExcelApp.Workbooks.Open(myFileName, , , , "567354")
        ExcelApp.Application.Windows(1).Visible = True
        Dim SubArray() As String
        '-------------------------------------------
        Dim sagyouchk As Integer = 0
        Dim sagyouchk_r As Integer = 0
        Dim delcnt As Integer = 0
        Dim sLine As Integer = 0
        Max_Count = 0
        Dim CD3flg As Integer = 0
        Dim Max_Count_追加 As Integer = 0
        '-------------------------------------------
        ' 最大SHEET数
        '-------------------------------------------
        For INCrementCount = 1 To ExcelWB.Sheets.Count
            '----------------------------------------------------------------------
            ' OPEN SHEET NAME GET
            '----------------------------------------------------------------------
            mySheetName(1) = ExcelWB.Sheets(INCrementCount).Name
            ExcelApp.ScreenUpdating = False
            sagyouchk = 0
            sagyouchk_r = 0
            CD3flg = 0
            Dim MyWs As Object
            'チェック・・・
            If ExcelWB.Sheets(mySheetName(1)).Cells.Item(15, 1).Value = "ＰＥＩＤＳシート縦軸" Then
                Do '全てのデータを読み込む繰り返し
                    'ADD-START 2006/01/19
                    Max_Count_追加 = Max_Count_追加 + 20
                    If Max_Count_追加 > 10000 Then
                        Call MRComObject(ExcelWB)
                        ExcelApp.Quit()
                        Call MRComObject(ExcelApp)
                        ExcelApp = CreateObject("Excel.Application")
                        ExcelWB = ExcelApp.Workbooks.Open(myFileName, , , , "567354")
                        ExcelApp.Application.Windows(1).Visible = True
                        Max_Count_追加 = 0
                    End If
                    'ADD-END 2006/01/19
                    MyWs = ExcelWB.Sheets(mySheetName(1)).Cells
                    If CD3flg = 0 Then

                        'CODE3・a
                        If Len(MyWs.Item(18, 10).Value) = 0 Then                                           'NULLなら抜ける
                            Exit Do
                        End If
                        '区分・a
                        If Len(MyWs.Item(9, 18).Value) = 0 Then
                            Exit Do
                        End If
                        CD3flg = 1
                        If delcnt = 0 Then
                            delcnt = 1
                        Else
                            delcnt = 2
                            sLine = sLine + 1
                        End If
                    Else

                        'CODE3・a,b,c
                        If Len(MyWs.Item(18 + sagyouchk_r + 1, 10).Value) = 0 Then
                            sagyouchk_r = 0
                            '区分・a,b,c
                            If Len(MyWs.Item(9, 18 + sagyouchk + 1).Value) = 0 Then
                                Exit Do
                            End If
                            'シーケンスNO(行に関係あり)
                            'NULL以外は１で検証(縦軸カウント)

                            sagyouchk = sagyouchk + 1
                        Else
                            sagyouchk_r = sagyouchk_r + 1
                        End If
                        sLine = sLine + 1
                    End If
                    'NULL以外は１で検証(値カウント)
                    If Len(MyWs.Item(18 + sagyouchk_r, 18 + sagyouchk).Value) Then
                        ReDim Preserve Data_Table1(9, UBound(Data_Table1, 2) + 1)
                        Max_Count = UBound(Data_Table1, 2)
                        '原単位キー作成
                        myStr = StrConv(MyWs.Item(9, 18 + sagyouchk).Value, VbStrConv.Narrow)
                        myDotArray = myStr.Split("-")
                        Data_Table1(1, Max_Count) = myDotArray(0).PadLeft(4, "0") & "-" & _
                                                    myDotArray(1).PadLeft(4, "0") & "-" & _
                                                    myDotArray(2).PadLeft(4, "0")
                        Data_Table1(2, Max_Count) = myDotArray(0)
                        Data_Table1(3, Max_Count) = myDotArray(1)
                        Data_Table1(4, Max_Count) = myDotArray(2)
                        'シーケンスNO
                        Data_Table1(5, Max_Count) = StrConv(MyWs.Item(10, 18 + sagyouchk).Value, VbStrConv.Narrow)
                        '縦軸キー作成
                        myStr = StrConv(MyWs.Item(18 + sagyouchk_r, 10).Value, VbStrConv.Narrow)
                        myDotArray = myStr.Split("-")
                        Data_Table1(6, Max_Count) = myDotArray(0).PadLeft(4, "0") & "-" & _
                                                    myDotArray(1).PadLeft(4, "0") & "-" & _
                                                    myDotArray(2).PadLeft(4, "0")
                        Data_Table1(7, Max_Count) = StrConv(MyWs.Item(18 + sagyouchk_r, 11).Value, VbStrConv.Narrow)
                        Data_Table1(8, Max_Count) = MyWs.Item(18 + sagyouchk_r, 17).Value
                        Data_Table1(9, Max_Count) = MyWs.Item(18 + sagyouchk_r, 18 + sagyouchk).Value '名前調整
                    End If
                    'NULL以外は１で検証(行カウント)
                    If Len(MyWs.Item(18 + sagyouchk_r + 1, 10).Value) = 0 Then

                        ReDim Preserve Data_Table2(22, UBound(Data_Table2, 2) + 1)
                        Max_Count = UBound(Data_Table2, 2)
                        '原単位キー作成
                        myStr = StrConv(MyWs.Item(9, 18 + sagyouchk).Value, VbStrConv.Narrow)
                        myDotArray = myStr.Split("-")
                        Data_Table2(1, Max_Count) = myDotArray(0).PadLeft(4, "0") & "-" & _
                                                    myDotArray(1).PadLeft(4, "0") & "-" & _
                                                    myDotArray(2).PadLeft(4, "0")
                        Data_Table2(2, Max_Count) = myDotArray(0)
                        Data_Table2(3, Max_Count) = myDotArray(1)
                        Data_Table2(4, Max_Count) = myDotArray(2)
                        '行内容取得
                        Data_Table2(5, Max_Count) = StrConv(MyWs.Item(10, 18 + sagyouchk).Value, VbStrConv.Narrow)
                        Data_Table2(6, Max_Count) = MyWs.Item(11, 18 + sagyouchk).Value
                        Data_Table2(7, Max_Count) = MyWs.Item(12, 18 + sagyouchk).Value
                        Data_Table2(8, Max_Count) = MyWs.Item(13, 18 + sagyouchk).Value
                        Data_Table2(9, Max_Count) = MyWs.Item(14, 18 + sagyouchk).Value
                        Data_Table2(10, Max_Count) = MyWs.Item(15, 18 + sagyouchk).Value
                        Data_Table2(11, Max_Count) = MyWs.Item(17, 18 + sagyouchk).Value
                        '個別No 0:1 変換
                        myStr = StrConv(MyWs.Item(4, 18 + sagyouchk).Value, VbStrConv.Narrow)
                        If Len(myStr) = 0 Or myStr = "0" Then
                            myStr = "0"
                        Else
                            myStr = "1"
                        End If
                        Data_Table2(18, Max_Count) = myStr
                        myStr = StrConv(MyWs.Item(5, 18 + sagyouchk).Value, VbStrConv.Narrow)
                        If Len(myStr) = 0 Or myStr = "0" Then
                            myStr = "0"
                        Else
                            myStr = "1"
                        End If
                        Data_Table2(19, Max_Count) = myStr
                        myStr = StrConv(MyWs.Item(6, 18 + sagyouchk).Value, VbStrConv.Narrow)
                        If Len(myStr) = 0 Or myStr = "0" Then
                            myStr = "0"
                        Else
                            myStr = "1"
                        End If
                        Data_Table2(20, Max_Count) = myStr
                        myStr = StrConv(MyWs.Item(7, 18 + sagyouchk).Value, VbStrConv.Narrow)
                        If Len(myStr) = 0 Or myStr = "0" Then
                            myStr = "0"
                        Else
                            myStr = "1"
                        End If
                        Data_Table2(21, Max_Count) = myStr
                        myStr = StrConv(MyWs.Item(8, 18 + sagyouchk).Value, VbStrConv.Narrow)
                        If Len(myStr) = 0 Or myStr = "0" Then
                            myStr = "0"
                        Else
                            myStr = "1"
                        End If
                        Data_Table2(22, Max_Count) = myStr
                        '単一品目 0:1 変換
                        Data_Table2(12, Max_Count) = MyWs.Item(18 + sagyouchk_r + 1, 18 + sagyouchk).Value '製品用
                        Data_Table2(13, Max_Count) = MyWs.Item(18 + sagyouchk_r + 2, 18 + sagyouchk).Value 'サイト用
                        Data_Table2(14, Max_Count) = MyWs.Item(18 + sagyouchk_r + 3, 18 + sagyouchk).Value '物流
                        Data_Table2(15, Max_Count) = MyWs.Item(18 + sagyouchk_r + 4, 18 + sagyouchk).Value '使用
                        Data_Table2(16, Max_Count) = MyWs.Item(18 + sagyouchk_r + 5, 18 + sagyouchk).Value '廃棄
                        Data_Table2(17, Max_Count) = MyWs.Item(18 + sagyouchk_r + 6, 18 + sagyouchk).Value 'リサイクル
                        'リサイクルを加える
                    End If

                    'CODE3  Sagyou：a でにNULL以外
                    If sagyouchk = 0 And delcnt = 1 Then
                        If Len(MyWs.Item(18 + sagyouchk_r, 3).Value) Then
                            ReDim Preserve Data_Table3(3, UBound(Data_Table3, 2) + 1)
                            Max_Count = UBound(Data_Table3, 2)
                            Data_Table3(1, Max_Count) = StrConv(MyWs.Item(18 + sagyouchk_r, 3).Value, VbStrConv.Narrow)
                            Data_Table3(2, Max_Count) = MyWs.Item(18 + sagyouchk_r, 1).Value
                            Data_Table3(3, Max_Count) = MyWs.Item(18 + sagyouchk_r, 2).Value
                        End If

                        'NULL以外は１で検証
                        If Len(MyWs.Item(18 + sagyouchk_r, 6).Value) Then
                            ReDim Preserve Data_Table4(4, UBound(Data_Table4, 2) + 1)
                            Max_Count = UBound(Data_Table4, 2)
                            Data_Table4(1, Max_Count) = Data_Table3(1, UBound(Data_Table3, 2))
                            'ADD-START 2006/01/19
                            Data_Table4(2, Max_Count) = StrConv(MyWs.Item(18 + sagyouchk_r, 6).Value, VbStrConv.Narrow)
                            'ADD-END 2006/01/19
                            Data_Table4(3, Max_Count) = MyWs.Item(18 + sagyouchk_r, 4).Value
                            Data_Table4(4, Max_Count) = MyWs.Item(18 + sagyouchk_r, 5).Value
                        End If
                        'NULL以外は１で検証''''''''''''''''''''''''''''''''''''''''''''''''''''''
                        If Len(MyWs.Item(18 + sagyouchk_r, 9).Value) Then
                            ReDim Preserve Data_Table5(6, UBound(Data_Table5, 2) + 1)
                            Max_Count = UBound(Data_Table5, 2)
                            myStr = StrConv(MyWs.Item(18 + sagyouchk_r, 10).Value, VbStrConv.Narrow)
                            myDotArray = myStr.Split("-")
                            Data_Table5(1, Max_Count) = myDotArray(0).PadLeft(4, "0") & "-" & _
                                                        myDotArray(1).PadLeft(4, "0") & "-" & _
                                                        myDotArray(2).PadLeft(4, "0")
                            Data_Table5(2, Max_Count) = Data_Table3(1, UBound(Data_Table3, 2))
                            Data_Table5(3, Max_Count) = Data_Table4(2, UBound(Data_Table4, 2))
                            Data_Table5(4, Max_Count) = StrConv(MyWs.Item(18 + sagyouchk_r, 9).Value, VbStrConv.Narrow)
                            Data_Table5(5, Max_Count) = MyWs.Item(18 + sagyouchk_r, 7).Value
                            Data_Table5(6, Max_Count) = MyWs.Item(18 + sagyouchk_r, 8).Value
                        End If
                        'NULL以外は１で検証'''''''''''''''''''''''''''''''''''''''''''''''''
                        If Len(MyWs.Item(18 + sagyouchk_r, 14).Value) Then
                            ReDim Preserve Data_Table6(8, UBound(Data_Table6, 2) + 1)
                            Max_Count = UBound(Data_Table6, 2)
                            'ADD-START 2006/01/19
                            myStr = StrConv(MyWs.Item(18 + sagyouchk_r, 10).Value, VbStrConv.Narrow)
                            myDotArray = myStr.Split("-")

                            myStr = StrConv(MyWs.Item(18 + sagyouchk_r, 11).Value, VbStrConv.Narrow)
                            Data_Table6(1, Max_Count) = myDotArray(0).PadLeft(4, "0") & "-" & _
                                                        myDotArray(1).PadLeft(4, "0") & "-" & _
                                                        myDotArray(2).PadLeft(4, "0") & "-" & _
                                                        myStr.PadLeft(4, "0")

                            Data_Table6(2, Max_Count) = myDotArray(0)
                            Data_Table6(3, Max_Count) = myDotArray(1)
                            Data_Table6(4, Max_Count) = myDotArray(2)
                            Data_Table6(5, Max_Count) = myStr
                            'ADD-END 2006/01/19
                            Data_Table6(6, Max_Count) = "0"
                            Data_Table6(7, Max_Count) = MyWs.Item(18 + sagyouchk_r, 14).Value
                            Data_Table6(8, Max_Count) = MyWs.Item(18 + sagyouchk_r, 16).Value
                        End If
                    End If

                    MyWs = Nothing
                Loop

                'データの取り出し位置
                If Len(ExcelWB.Sheets(mySheetName(1)).Cells.Item(12, 1).Value) Then
                    ReDim Preserve Data_Table7(1, 1)
                    Data_Table7(1, 1) = ExcelWB.Sheets(mySheetName(1)).Cells.Item(12, 1).Value
                End If
            End If
        Next

        Call MRComObject(ExcelWB)
        ExcelApp.Quit()
        Call MRComObject(ExcelApp)
        Return 0
MyErrorS:                                                   ' エラー発生時にジャンプ。
        If Err.Number = 424 Then
            Call MRComObject(ExcelWB)
            ExcelApp.Quit()
            Call MRComObject(ExcelApp)
            Call EMsg.Eco_MsgBox_Exc("処理中にファイルが開かれました。" & vbCr & "終了後に処理を再実行してください。" & vbCr & "( " & myFileName & " )")
        Else
            Call MRComObject(ExcelWB)
            ExcelApp.Quit()
            Call MRComObject(ExcelApp)
            Call EMsg.Eco_MsgBox_Exc(Err.Description)
        End If
        Call Err.Clear()
        Return -1
    End Function

    '原単位用データ更新(テーブル更新処理) |||||||||||||||||||||||||||||||||||
    Public Function EXCEL_DATA_UPDATE_原単位(ByRef Data_Table1(,) As String, _
                                        ByRef Data_Table2(,) As String, _
                                        ByRef Data_Table3(,) As String, _
                                        ByRef Data_Table4(,) As String, _
                                        ByRef Data_Table5(,) As String, _
                                        ByRef Data_Table6(,) As String, _
                                        ByRef Data_Table7(,) As String) As Short
        Dim sSQL As String
        Dim Max_Count As Integer
        Dim I As Integer
        Dim rs As ADODB.Recordset
        Dim myMsg(5) As String
        '---------------------------------------------------------------------
        '  取込み中のデータをデリートする
        '---------------------------------------------------------------------
        'JH2008Add Start
        Call EcoMDB.Conect.BeginTrans()
        'JH2008Add End
        'TM_原単位
        If UBound(Data_Table1, 2) Then
            myMsg(1) = "TM_原単位"
            sSQL = "DELETE * FROM TM_原単位"
            Call EcoMDB.Conect.Execute(sSQL)
            For I = 1 To UBound(Data_Table1, 2)
                myMsg(2) = "原単位キー : " : myMsg(3) = Data_Table1(1, I) & " "
                myMsg(4) = "縦軸キー : " : myMsg(5) = Data_Table1(6, I) & " "
                If Len(Data_Table1(9, I)) = 0 Then Data_Table1(9, I) = 1
                sSQL = "INSERT INTO TM_原単位 (原単位キー,コード1,コード2,コード3,シーケンスNO,縦軸キー,縦軸シーケンスNO,単位,値) "
                sSQL = sSQL & "VALUES ( "
                sSQL = sSQL & "'" & SqlQuote(Data_Table1(1, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table1(2, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table1(3, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table1(4, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table1(5, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table1(6, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table1(7, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table1(8, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table1(9, I)) & "'"
                sSQL = sSQL & " )"
                Call EcoMDB.Conect.Execute(sSQL)
            Next
        End If
        'TM_原単位選択
        If UBound(Data_Table2, 2) Then
            myMsg(1) = "TM_原単位選択"
            sSQL = "DELETE * FROM TM_原単位選択"
            Call EcoMDB.Conect.Execute(sSQL)
            For I = 1 To UBound(Data_Table2, 2)
                myMsg(2) = "原単位キー : " : myMsg(3) = Data_Table2(1, I) & " "
                myMsg(4) = "" : myMsg(5) = ""
                sSQL = "INSERT INTO TM_原単位選択 (原単位キー,コード1,コード2,コード3,シーケンスNO,小分類1,小分類2,小分類英語,原単位名称日本語,原単位名称英語,単位,出典,データ基準年,データ種類,データ品質,データ有効範囲,備考,製品用フラグ,サイト用フラグ,物流フラグ,使用フラグ,廃棄フラグ,リサイクルフラグ)"
                sSQL = sSQL & " VALUES ( "
                sSQL = sSQL & "'" & SqlQuote(Data_Table2(1, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table2(2, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table2(3, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table2(4, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table2(5, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table2(6, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table2(7, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table2(8, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table2(9, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table2(10, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table2(11, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table2(12, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table2(13, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table2(14, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table2(15, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table2(16, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table2(17, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table2(18, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table2(19, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table2(20, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table2(21, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table2(22, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table2(22, I)) & "'"
                sSQL = sSQL & " )"
                Call EcoMDB.Conect.Execute(sSQL)
            Next
        End If
        'TM_インベントリ名称1
        If UBound(Data_Table3, 2) Then
            myMsg(1) = "TM_インベントリ名称1"
            sSQL = "DELETE * FROM TM_インベントリ名称1"
            Call EcoMDB.Conect.Execute(sSQL)
            For I = 1 To UBound(Data_Table3, 2)
                myMsg(2) = "コード1 : " : myMsg(3) = Data_Table3(1, I) & " "
                myMsg(4) = "" : myMsg(5) = ""
                sSQL = "INSERT INTO TM_インベントリ名称1 (コード1,名称日本語,名称英語) VALUES ( "
                sSQL = sSQL & "'" & SqlQuote(Data_Table3(1, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table3(2, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table3(3, I)) & "'"
                sSQL = sSQL & " )"
                Call EcoMDB.Conect.Execute(sSQL)
            Next
        End If
        'TM_インベントリ名称2
        If UBound(Data_Table4, 2) Then
            myMsg(1) = "TM_インベントリ名称2"
            sSQL = "DELETE * FROM TM_インベントリ名称2"
            Call EcoMDB.Conect.Execute(sSQL)
            For I = 1 To UBound(Data_Table4, 2)
                myMsg(2) = "コード1・コード2 : " : myMsg(3) = Data_Table4(1, I) & "-" & Data_Table4(2, I) & " "
                myMsg(4) = "" : myMsg(5) = ""
                sSQL = "INSERT INTO TM_インベントリ名称2 (コード1,コード2,名称日本語,名称英語) VALUES ( "
                sSQL = sSQL & "'" & SqlQuote(Data_Table4(1, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table4(2, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table4(3, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table4(4, I)) & "'"
                sSQL = sSQL & " )"
                Call EcoMDB.Conect.Execute(sSQL)
            Next
        End If
        'TM_インベントリ名称3
        If UBound(Data_Table5, 2) Then
            myMsg(1) = "TM_インベントリ名称3"
            sSQL = "DELETE * FROM TM_インベントリ名称3"
            Call EcoMDB.Conect.Execute(sSQL)
            For I = 1 To UBound(Data_Table5, 2)
                myMsg(2) = "コード1・コード2・コード3 : " : myMsg(3) = Data_Table5(2, I) & "-" & Data_Table5(3, I) & "-" & Data_Table5(4, I) & " "
                myMsg(4) = "" : myMsg(5) = ""
                sSQL = "INSERT INTO TM_インベントリ名称3 ( "
                sSQL = sSQL & "インベントリキー , "
                sSQL = sSQL & "コード1 , "
                sSQL = sSQL & "コード2 , "
                sSQL = sSQL & "コード3 , "
                sSQL = sSQL & "名称日本語 , "
                sSQL = sSQL & "名称英語 "
                sSQL = sSQL & " ) VALUES ( "
                sSQL = sSQL & "'" & SqlQuote(Data_Table5(1, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table5(2, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table5(3, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table5(4, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table5(5, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table5(6, I)) & "'"
                sSQL = sSQL & " )"
                Call EcoMDB.Conect.Execute(sSQL)
            Next
        End If
        'TM_インベントリ
        If UBound(Data_Table6, 2) Then
            myMsg(1) = "TM_インベントリ"
            sSQL = "DELETE * FROM TM_インベントリ where 区分 = 0"
            Call EcoMDB.Conect.Execute(sSQL)
            For I = 1 To UBound(Data_Table6, 2)
                myMsg(2) = "インベントリキー : " : myMsg(3) = Data_Table6(1, I) & " "
                myMsg(4) = "" : myMsg(5) = ""
                sSQL = "INSERT INTO TM_インベントリ ( "
                sSQL = sSQL & "インベントリキー , "
                sSQL = sSQL & "コード1 , "
                sSQL = sSQL & "コード2 , "
                sSQL = sSQL & "コード3 , "
                sSQL = sSQL & "シーケンスNO , "
                sSQL = sSQL & "区分 , "
                sSQL = sSQL & "インベントリ名称日本語 , "
                sSQL = sSQL & "インベントリ名称英語 "
                sSQL = sSQL & " ) VALUES ( "
                sSQL = sSQL & "'" & SqlQuote(Data_Table6(1, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table6(2, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table6(3, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table6(4, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table6(5, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table6(6, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table6(7, I)) & "',"
                sSQL = sSQL & "'" & SqlQuote(Data_Table6(8, I)) & "'"
                sSQL = sSQL & " )"
                Call EcoMDB.Conect.Execute(sSQL)
            Next
        End If
        ''ADD-START 2006/01/27
        If UBound(Data_Table7, 2) Then
            myMsg(1) = "TM_原単位特性化係数バージョン"
            sSQL = "SELECT count(*) "
            sSQL = sSQL & " FROM TM_原単位特性化係数バージョン"
            rs = New ADODB.Recordset
            Call rs.Open(sSQL, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdText)
            If rs(0).Value = 0 Then
                sSQL = "INSERT INTO TM_原単位特性化係数バージョン ( "

                sSQL = sSQL & "原単位バージョンNO"
                sSQL = sSQL & " ) VALUES ( "
                sSQL = sSQL & "'" & SqlQuote(Data_Table7(1, 1)) & "'"

                sSQL = sSQL & " )"
                Call EcoMDB.Conect.Execute(sSQL)
            Else
                sSQL = "UPDATE TM_原単位特性化係数バージョン "
                sSQL = sSQL & " SET "
                sSQL = sSQL & "原単位バージョンNO = '" & SqlQuote(Data_Table7(1, 1)) & "'"

                Call EcoMDB.Conect.Execute(sSQL)
            End If
        End If

        'JH2008Add Start
        Call EcoMDB.Conect.CommitTrans()
        'JH2008Add End
        Return 0
    End Function
    Public Function Excel_控え_原単位()
        Dim strDelSyousaiFlg As Short
        Call Gentani_Data_削除(strDelSyousaiFlg)
        strDelSyousaiFlg = 1
        Call Gentani_Data_削除(strDelSyousaiFlg)
        strDelSyousaiFlg = 2
        Call Gentani_Data_削除(strDelSyousaiFlg)
        strDelSyousaiFlg = 0
        Call Inventory_Data_削除(strDelSyousaiFlg)
        strDelSyousaiFlg = 1
        Call Inventory_Data_削除(strDelSyousaiFlg)
        strDelSyousaiFlg = 2
        Call Inventory_Data_削除(strDelSyousaiFlg)
        strDelSyousaiFlg = 3
        Call Inventory_Data_削除(strDelSyousaiFlg)
        '追加
        strDelSyousaiFlg = 0
        Call Gentani_Data_追加(strDelSyousaiFlg)
        strDelSyousaiFlg = 1
        Call Gentani_Data_追加(strDelSyousaiFlg)
        strDelSyousaiFlg = 2
        Call Gentani_Data_追加(strDelSyousaiFlg)
        '追加
        strDelSyousaiFlg = 0
        Call Inventory_Data_追加(strDelSyousaiFlg)
        strDelSyousaiFlg = 1
        Call Inventory_Data_追加(strDelSyousaiFlg)
        strDelSyousaiFlg = 2
        Call Inventory_Data_追加(strDelSyousaiFlg)
        strDelSyousaiFlg = 3
        Call Inventory_Data_追加(strDelSyousaiFlg)
    End Function

    'SQL文字列リテラル用に単一引用符をエスケープする
    Private Function SqlQuote(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

End Class
