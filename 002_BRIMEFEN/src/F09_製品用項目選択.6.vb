' Dialog opened from the product form CF03_製品用 that lets the user pick items for a product and
' reorder what is already chosen. On load it fills visible lists from CLS_03_製品用項目選択 queries and
' from the material, processing and assembly grids on CF03_製品用. Each visible list is paired with a
' hidden list (F09_List_dm*, F09_List_001_ENGLISH, F09_Combo_dm1) whose item at the same index
' holds that row's extra value. grid_dt_set writes one picked item back as a new column across the
' material name, mass and total grids, using the same row layout that Load reads. Closed
' re-enables and shows the product form, and Closing blocks closes that arrive through the
' window's system command.
Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices
Imports ADODB

Partial Public Class F09_製品用項目選択
    Inherits System.Windows.Forms.Form

#Region "グローバル変数の定義"
#End Region

#Region "追加"
#End Region

    Private Sub F09_製品用項目選択_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim rs As Recordset = New Recordset
        Dim buf As String
        Dim i As Integer

        ' A company flag of 0 marks the title as the administrator view.
        If EcoLimit.G_BRIMEFEN_Company_Flg = 0 Then
            Me.Text = Me.Text & " [管理者用]"
        End If

        '原単位用
        rs = CLS_03_製品用項目選択.TM_原単位選択検索2()
        F09_Combo_Category1.Items.Clear()
        While Not rs.EOF
            F09_Combo_Category1.Items.Add(Null_Check(rs.Fields(0)))
            rs.MoveNext()
        End While
        rs.Close()
        If F09_Combo_Category1.SelectedIndex <> -1 Then
            F09_Combo_Category1.SelectedIndex = 0
        End If

        '特性化係数用
        rs = CLS_03_製品用項目選択.TM_原単位選択検索3()
        F09_List_001_ENGLISH.Items.Clear()
        ' Only rows whose first field equals the current Category1 text are kept. Each visible
        ' entry is field 1 and field 2 joined by two spaces, which grid_dt_set later splits at the
        ' first space. Field 3 goes to dm1 and field 4 to ENGLISH at the same index.
        While Not rs.EOF
            If F09_Combo_Category1.Text = Null_Check(rs.Fields(0)) Then
                F09_List_001.Items.Add(Null_Check(rs.Fields(1)) & "  " & Null_Check(rs.Fields(2)))
                F09_List_001_ENGLISH.Items.Add(Null_Check(rs.Fields(4)))
                F09_List_dm1.Items.Add(Null_Check(rs.Fields(3)))
            End If
            rs.MoveNext()
        End While
        rs.Close()

        '選択済み材料分類情報
        F09_List_002.Items.Clear()
        F09_List_dm2.Items.Clear()
        ' Column 0 of the material grids is skipped, so picked materials start at column 1. Each
        ' entry shows row 0 of the name and mass grids joined by two spaces, and dm2 gets row 2 of
        ' the name grid, which grid_dt_set fills from dm1.
        For i = 1 To CF03_製品用.F03_Grid_材料分類名称.Cols.Count - 1
            buf = CF03_製品用.F03_Grid_材料分類名称.GetData(0, i) & "  " & CF03_製品用.F03_Grid_材料分類質量.GetData(0, i)
            F09_List_002.Items.Add(buf)
            F09_List_dm2.Items.Add(CF03_製品用.F03_Grid_材料分類名称.GetData(2, i))
        Next

        '選択済み加工形態情報
        rs = CLS_03_製品用項目選択.TM_原単位選択("加工")
        F09_List_003.Items.Clear()
        F09_List_dm3.Items.Clear()
        ' A 加工 row is offered only if its name is not already in row 0 of some column of 加工形態合計,
        ' so a chosen form is never listed as available again. dm3 keeps field 1 at the matching
        ' index.
        While Not rs.EOF
            Dim kakunin As Boolean = False
            For i = 0 To CF03_製品用.F03_Grid_加工形態合計.Cols.Count - 1
                If CF03_製品用.F03_Grid_加工形態合計.GetData(0, i) = Null_Check(rs.Fields(0)) Then
                    kakunin = True
                    Exit For
                End If
            Next i
            If kakunin = False Then
                F09_List_003.Items.Add(Null_Check(rs.Fields(0)))
                F09_List_dm3.Items.Add(Null_Check(rs.Fields(1)))
            End If
            rs.MoveNext()
        End While
        rs.Close()

        F09_List_004.Items.Clear()
        F09_List_dm4.Items.Clear()
        ' Unlike the material grids, this loop starts at column 0 and lists every chosen
        ' processing form, with its row-2 value in dm4.
        For i = 0 To CF03_製品用.F03_Grid_加工形態合計.Cols.Count - 1
            F09_List_004.Items.Add(CF03_製品用.F03_Grid_加工形態合計.GetData(0, i))
            F09_List_dm4.Items.Add(CF03_製品用.F03_Grid_加工形態合計.GetData(2, i))
        Next
        '選択済み組立形態情報
        rs = CLS_03_製品用項目選択.TM_原単位選択("組立")
        F09_List_005.Items.Clear()
        F09_List_dm5.Items.Clear()
        ' Same filtering as the processing list, checked against the 組立形態合計 grid.
        While Not rs.EOF
            Dim kakunin As Boolean = False
            For i = 0 To CF03_製品用.F03_Grid_組立形態合計.Cols.Count - 1
                If CF03_製品用.F03_Grid_組立形態合計.GetData(0, i) = Null_Check(rs.Fields(0)) Then
                    kakunin = True
                    Exit For
                End If
            Next i
            If kakunin = False Then
                F09_List_005.Items.Add(Null_Check(rs.Fields(0)))
                F09_List_dm5.Items.Add(Null_Check(rs.Fields(1)))
            End If
            rs.MoveNext()
        End While
        rs.Close()

        F09_List_006.Items.Clear()
        F09_List_dm6.Items.Clear()
        For i = 0 To CF03_製品用.F03_Grid_組立形態合計.Cols.Count - 1
            F09_List_006.Items.Add(CF03_製品用.F03_Grid_組立形態合計.GetData(0, i))
            F09_List_dm6.Items.Add(CF03_製品用.F03_Grid_組立形態合計.GetData(2, i))
        Next

        '部品名称

        Dim kNo As Integer
        With Product_Data
            kNo = .Gai_No
            ' kNo is passed with the selected part-group value and the sheet name, then written
            ' back so Gai_No holds kNo as it stands after the call. The part-group combo on
            ' CF03_製品用 must have a selection, because its SelectedItem is read late-bound.
            rs = CLS_03_製品用項目選択.TT_製品用シート(kNo, CF03_製品用.F03_Combo_部組名称.SelectedItem.Value, CF03_製品用.F03_Combo_シート名称.Text)
            .Gai_No = kNo

            F09_Combo_001.Items.Clear()
            F09_Combo_dm1.Items.Clear()
            While Not rs.EOF
                F09_Combo_001.Items.Add(Null_Check(rs.Fields(0)))
                F09_Combo_dm1.Items.Add(Null_Check(rs.Fields(1)))
                rs.MoveNext()
            End While
            rs.Close()

            ' The part combo and button 014 are usable only when the sheet query returned rows,
            ' and the first part is then preselected.
            If F09_Combo_001.Items.Count <> 0 Then
                F09_Combo_001.Enabled = True
                F09_Button_014.Enabled = True
                F09_Combo_001.SelectedIndex = 0
            Else
                F09_Combo_001.Enabled = False
                F09_Button_014.Enabled = False
            End If
            ' All move buttons start disabled because no list item is selected yet; the
            ' SelectedIndexChanged handlers turn them on.
            F09_Button_016.Enabled = False
            F09_Button_015.Enabled = False
            F09_Button_017.Enabled = False
            F09_Button_018.Enabled = False
            F09_Button_019.Enabled = False
            F09_Button_020.Enabled = False
        End With

        ' These three entries fix the SelectedIndex values that grid_dt_set relies on: 0 for 原単位,
        ' 1 for 特性化係数 and 2 for インベントリ項目.
        F09_Combo_Category.Items.Clear()
        F09_Combo_Category.Items.Add("原単位")
        F09_Combo_Category.Items.Add("特性化係数")
        F09_Combo_Category.Items.Add("インベントリ項目")
        F09_Combo_Category.Text = "原単位"
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        F09_Combo_Category.BackColor = Color.FromArgb(255, 255, 192)
        F09_Combo_Category1.BackColor = Color.FromArgb(255, 255, 192)
        F09_Combo_001.BackColor = Color.FromArgb(255, 255, 192)

    End Sub

    Private Sub F09_製品用項目選択_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim Stack As StackTrace = New StackTrace(True)
        Dim SF As StackFrame

        ' When frame 7 is CallWindowProc and frame 14 is the Windows Forms WmSysCommand handler,
        ' the close came from a system command such as the title-bar button, and it is cancelled.
        ' Other paths, including code calling Close, leave Cancel unchanged. These are fixed stack
        ' depths, so any change in how the close is reached shifts them.
        SF = Stack.GetFrame(7)
        If SF.GetMethod().Name = "CallWindowProc" Then
            If Stack.FrameCount > 14 Then
                Dim SF2 As StackFrame = Stack.GetFrame(14)
                If SF2.GetMethod().Name = "WmSysCommand" Then
                    Cancel = True
                Else
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
            eventArgs.Cancel = Cancel
        End If

    End Sub

    Private Sub F09_製品用項目選択_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed

        ' Runs after any accepted close and hands control back to the product form.
        CF03_製品用.Enabled = True
        CF03_製品用.Show()

    End Sub
    Private Sub F09_List_002_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F09_List_002.SelectedIndexChanged
        ' Button 016 needs an item before the selection and 015 needs one after it. For example,
        ' with three items index 0 enables only 015, index 2 only 016 and index 1 both, while a
        ' lone item or no selection disables both.
        If F09_List_002.SelectedIndex = -1 Then
            F09_Button_016.Enabled = False
            F09_Button_015.Enabled = False
        ElseIf F09_List_002.SelectedIndex = 0 And _
               F09_List_002.SelectedIndex = F09_List_002.Items.Count - 1 Then
            F09_Button_016.Enabled = False
            F09_Button_015.Enabled = False
        ElseIf F09_List_002.SelectedIndex = 0 Then
            F09_Button_016.Enabled = False
            F09_Button_015.Enabled = True
        ElseIf F09_List_002.SelectedIndex = F09_List_002.Items.Count - 1 Then
            F09_Button_016.Enabled = True
            F09_Button_015.Enabled = False
        Else
            F09_Button_016.Enabled = True
            F09_Button_015.Enabled = True
        End If
    End Sub

    Private Sub F09_List_004_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F09_List_004.SelectedIndexChanged
        ' Same position rule as List_002, applied to buttons 017 and 018.
        If F09_List_004.SelectedIndex = -1 Then
            F09_Button_017.Enabled = False
            F09_Button_018.Enabled = False
        ElseIf F09_List_004.SelectedIndex = 0 And _
               F09_List_004.SelectedIndex = F09_List_004.Items.Count - 1 Then
            F09_Button_017.Enabled = False
            F09_Button_018.Enabled = False
        ElseIf F09_List_004.SelectedIndex = 0 Then
            F09_Button_017.Enabled = False
            F09_Button_018.Enabled = True
        ElseIf F09_List_004.SelectedIndex = F09_List_004.Items.Count - 1 Then
            F09_Button_017.Enabled = True
            F09_Button_018.Enabled = False
        Else
            F09_Button_017.Enabled = True
            F09_Button_018.Enabled = True
        End If
    End Sub

    Private Sub F09_List_006_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F09_List_006.SelectedIndexChanged
        ' Same position rule as List_002, applied to buttons 019 and 020.
        If F09_List_006.SelectedIndex = -1 Then
            F09_Button_019.Enabled = False
            F09_Button_020.Enabled = False
        ElseIf F09_List_006.SelectedIndex = 0 And _
               F09_List_006.SelectedIndex = F09_List_006.Items.Count - 1 Then
            F09_Button_019.Enabled = False
            F09_Button_020.Enabled = False
        ElseIf F09_List_006.SelectedIndex = 0 Then
            F09_Button_019.Enabled = False
            F09_Button_020.Enabled = True
        ElseIf F09_List_006.SelectedIndex = F09_List_006.Items.Count - 1 Then
            F09_Button_019.Enabled = True
            F09_Button_020.Enabled = False
        Else
            F09_Button_019.Enabled = True
            F09_Button_020.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Cnt indexes List_001 and the parallel dm1 and ENGLISH lists, so all three must stay aligned.
    ''' It is passed ByRef but never changed here.
    ''' </summary>
    Private Sub grid_dt_set(ByRef Cnt As Integer)

        Dim Buf_list As String
        Dim l_buf As String
        Dim s_buf As String
        Dim l_hyouji As Short
        Dim Hyouji As Short

        Buf_list = F09_List_001.Items(Cnt)
        If F09_Combo_Category.SelectedIndex = 0 Then
            ' For 原単位 the entry is split at its first space. For "Steel  kg", InStr gives 6, so
            ' l_buf is "Steel" and s_buf is the last three characters " kg", keeping one leading
            ' space. An entry with no space makes InStr return 0, and Substring(0, -1) throws.
            l_hyouji = InStr(1, Buf_list, " ")
            l_buf = Buf_list.Substring(0, l_hyouji - 1)
            s_buf = Buf_list.Substring(l_hyouji, Buf_list.Length - l_hyouji)

        Else
            ' Other categories put the whole entry into the mass grid and leave the name blank.
            l_buf = ""
            s_buf = Buf_list
        End If
        ' Both grids grow by one column together, so a material's name and its mass share the
        ' column index Hyouji.
        CF03_製品用.F03_Grid_材料分類名称.Cols.Count = CF03_製品用.F03_Grid_材料分類名称.Cols.Count + 1
        CF03_製品用.F03_Grid_材料分類質量.Cols.Count = CF03_製品用.F03_Grid_材料分類質量.Cols.Count + 1
        CF03_製品用.F03_Grid_材料分類名称.Col = CF03_製品用.F03_Grid_材料分類名称.Cols.Count - 1
        CF03_製品用.F03_Grid_材料分類名称.Row = 0
        CF03_製品用.F03_Grid_材料分類名称.Cols(CF03_製品用.F03_Grid_材料分類名称.Cols.Count - 1).StyleDisplay.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        Hyouji = CF03_製品用.F03_Grid_材料分類名称.Cols.Count - 1
        CF03_製品用.F03_Grid_材料分類名称.SetData(0, Hyouji, l_buf) '名称の設定
        ' Row layout of the name grid is 0 name, 1 category index, 2 dm1 value and 3 English text,
        ' which is filled only for 原単位. Load reads rows 0 and 2 back.
        CF03_製品用.F03_Grid_材料分類名称.SetData(3, Hyouji, If(F09_Combo_Category.SelectedIndex = 0, F09_List_001_ENGLISH.Items(Cnt), ""))
        CF03_製品用.F03_Grid_材料分類質量.SetData(0, Hyouji, s_buf)
        'F03_製品用　用に 2002.4.30
        If F09_Combo_Category.SelectedIndex = 3 Then
            'インベントリ項目
            CF03_製品用.F03_Grid_材料分類名称.SetData(1, Hyouji, F09_Combo_Category.SelectedIndex - 1)
        Else
            ' Row 1 takes the category index, except that index 3 is stored as 2.
            CF03_製品用.F03_Grid_材料分類名称.SetData(1, Hyouji, F09_Combo_Category.SelectedIndex)
        End If
        CF03_製品用.F03_Grid_材料分類名称.SetData(2, Hyouji, F09_List_dm1.Items(Cnt))

        CF03_製品用.F03_Grid_材料分類名称.Cols(Hyouji).Width = 60
        Hyouji = CF03_製品用.F03_Grid_材料分類質量.Cols.Count - 1
        CF03_製品用.F03_Grid_材料分類質量.Cols(Hyouji).Width = 60

        ' The total grid also gains a column. Its new index is coloured in row 1 and passed to
        ' F03_Grid_SeihinDS_chek.
        CF03_製品用.F03_Grid_材料分類合計.Cols.Count = CF03_製品用.F03_Grid_材料分類合計.Cols.Count + 1

        Hyouji = CF03_製品用.F03_Grid_材料分類合計.Cols.Count - 1
        CF03_製品用.F03_Grid_材料分類合計.Cols(Hyouji).Width = 60

        '色を付ける
        CLS_03_グリット属性.Grid_属性変更(CF03_製品用.F03_Grid_材料分類合計, 1, Hyouji, 1, Hyouji, "水色Center", Grid_Color.Pr_Keisan_Color)

        CF03_製品用.F03_Grid_SeihinDS_chek(Hyouji)

    End Sub

    Private Sub Col_Width_Change(ByVal Cange_Grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal Col As Integer, ByVal Width_Size As Integer)

        ' Col becomes the grid's current column before its width is set.
        Cange_Grid.Col = Col
        Cange_Grid.Cols(Col).Width = Width_Size

    End Sub

    ''' <summary>
    ''' Overload that gives every column, column 0 included, the same width.
    ''' </summary>
    Private Sub Col_Width_Change(ByVal Cange_Grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal Width_Size As Integer)

        Dim i As Integer

        For i = 0 To Cange_Grid.Cols.Count - 1
            Cange_Grid.Cols(i).Width = Width_Size
        Next

    End Sub

    ''' <summary>
    ''' Sets every row, starting at row 0, to the same height.
    ''' </summary>
    Private Sub Row_Height_Change(ByVal Cange_Grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal Height_Size As Integer)

        Dim i As Integer

        For i = 0 To Cange_Grid.Rows.Count - 1
            Cange_Grid.Rows(i).Height = Height_Size
        Next

    End Sub

    Private Sub F09_手入力項目追加_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F09_手入力項目追加.Click
        Dim rs As Recordset
        ' This form stays disabled while the F10 dialog is modal and is re-enabled only after any
        ' reload below.
        Me.Enabled = False

        ' F10 receives both the product form and this form.
        Dim F10_名称単位入力1 As F10_名称単位入力 = New F10_名称単位入力(CF03_製品用, Me)
        F10_名称単位入力1.ShowDialog(Me)
        F10_名称単位入力1.Dispose()

        ' After the dialog closes, inventory mode reloads the category and key combos as parallel
        ' lists and empties List_001. Setting both combos to index 0 raises an exception if the
        ' query returned no rows.
        If F09_Combo_Category.Text = "インベントリ項目" Then
            rs = New Recordset
            F09_List_001.Items.Clear()
            F09_Combo_Category1.Items.Clear()
            F09_Combo_catkey.Items.Clear()
            rs = CLS_03_製品用項目選択.TM_インベントリ名称1取得()
            While Not rs.EOF
                F09_Combo_Category1.Items.Add(Null_Check(rs.Fields(0)))
                F09_Combo_catkey.Items.Add(Null_Check(rs.Fields(1)))
                rs.MoveNext()
            End While
            rs.Close()
            F09_Combo_catkey.SelectedIndex = 0
            F09_Combo_Category1.SelectedIndex = 0
        End If

        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Holds parallel arrays Category, Category1, Data and Key plus a Short count Cnt, matching the
    ''' pattern this form uses of pairing visible text with hidden values by index.
    ''' </summary>
    Private Structure F09_List_Table
        Dim Category() As String
        Dim Category1() As String
        Dim Data() As String
        Dim Key() As String
        Dim Cnt As Short
    End Structure

End Class
