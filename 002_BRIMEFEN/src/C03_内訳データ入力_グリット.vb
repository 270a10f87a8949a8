' Applies a named cell style to a rectangular block of a C1FlexGrid. Grid_属性変更 picks one of eleven
' style names, adds that style to the grid's style collection, sets its back colour and text
' alignment, and then assigns it to the requested cell range. The created styles and the last
' styled range are kept in class fields, and each is overwritten by the next call that uses the
' same name.
Option Strict Off
Option Explicit On 
Imports C1.Win.C1FlexGrid

Public Class C03_内訳データ入力_グリット
    Public G_Keisan_Color As Integer
    Public G_Sentaku_Color As Integer
    ''' <summary>
    ''' One field per style name, each holding the style from the latest call for that name: the _s
    ''' fields are for centred text and the _l fields for left-aligned text.
    ''' </summary>
    Dim cs1_s As CellStyle
    Dim cs2_s As CellStyle
    Dim cs3_s As CellStyle
    Dim cs4_s As CellStyle
    Dim cs5_s As CellStyle
    Dim cs6_s As CellStyle
    Dim cs1_l As CellStyle
    Dim cs2_l As CellStyle
    Dim cs3_l As CellStyle
    Dim cs4_l As CellStyle
    Dim cs5_l As CellStyle
    ''' <summary>
    ''' Range styled most recently, reassigned on every call whose 属性 matches a case.
    ''' </summary>
    Dim Grid As C1.Win.C1FlexGrid.CellRange
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Rows and Cols give the first cell and Rowsel and Colsel give the last, so (1, 2, 3, 4)
    ''' styles rows 1 to 3 across columns 2 to 4. None of the ByRef arguments is written back. Color
    ''' is read only by the 黄色 and 水色 cases, where it is converted through ColorTranslator.FromOle,
    ''' so omitting it passes 0. An unknown 属性 matches no case and leaves the grid untouched. No
    ''' result is assigned, so callers receive Nothing.
    ''' </summary>
    Function Grid_属性変更(ByRef Grid_name As C1FlexGrid, ByRef Rows As Integer, ByRef Cols As Integer, ByRef Rowsel As Integer, ByRef Colsel As Integer, ByRef 属性 As String, Optional ByVal Color As Integer = 0)

        Select Case 属性
            Case "白色Center"
                cs1_s = Grid_name.Styles.Add("白色Center")
                cs1_s.BackColor = System.Drawing.SystemColors.Window
                cs1_s.TextAlign = TextAlignEnum.CenterCenter
                Grid = Grid_name.GetCellRange(Rows, Cols, Rowsel, Colsel)
                Grid.Style = cs1_s
            Case "赤色Center"
                cs2_s = Grid_name.Styles.Add("赤色Center")
                cs2_s.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                Grid = Grid_name.GetCellRange(Rows, Cols, Rowsel, Colsel)
                cs2_s.TextAlign = TextAlignEnum.CenterCenter
                Grid.Style = cs2_s
            Case "灰色Center"
                cs3_s = Grid_name.Styles.Add("灰色Center")
                cs3_s.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                cs3_s.TextAlign = TextAlignEnum.CenterCenter
                Grid = Grid_name.GetCellRange(Rows, Cols, Rowsel, Colsel)
                Grid.Style = cs3_s
            Case "黄色Center"
                cs4_s = Grid_name.Styles.Add("黄色Center")
                cs4_s.BackColor = System.Drawing.ColorTranslator.FromOle(Color)
                cs4_s.TextAlign = TextAlignEnum.CenterCenter
                Grid = Grid_name.GetCellRange(Rows, Cols, Rowsel, Colsel)
                Grid.Style = cs4_s
            Case "水色Center"
                cs5_s = Grid_name.Styles.Add("水色Center")
                cs5_s.BackColor = System.Drawing.ColorTranslator.FromOle(Color)
                cs5_s.TextAlign = TextAlignEnum.CenterCenter
                Grid = Grid_name.GetCellRange(Rows, Cols, Rowsel, Colsel)
                Grid.Style = cs5_s
            ' Sets alignment only and leaves BackColor unset; this name has no Left counterpart
            ' among the cases.
            Case "無色Center"
                cs6_s = Grid_name.Styles.Add("無色Center")
                cs6_s.TextAlign = TextAlignEnum.CenterCenter
                Grid = Grid_name.GetCellRange(Rows, Cols, Rowsel, Colsel)
                Grid.Style = cs6_s
            Case "白色Left"
                cs1_l = Grid_name.Styles.Add("白色Left")
                cs1_l.BackColor = System.Drawing.SystemColors.Window
                cs1_l.TextAlign = TextAlignEnum.LeftCenter
                Grid = Grid_name.GetCellRange(Rows, Cols, Rowsel, Colsel)
                Grid.Style = cs1_l
            Case "赤色Left"
                cs2_l = Grid_name.Styles.Add("赤色Left")
                cs2_l.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                Grid = Grid_name.GetCellRange(Rows, Cols, Rowsel, Colsel)
                cs2_l.TextAlign = TextAlignEnum.LeftCenter
                Grid.Style = cs2_l
            Case "灰色Left"
                cs3_l = Grid_name.Styles.Add("灰色Left")
                cs3_l.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                cs3_l.TextAlign = TextAlignEnum.LeftCenter
                Grid = Grid_name.GetCellRange(Rows, Cols, Rowsel, Colsel)
                Grid.Style = cs3_l
            Case "黄色Left"
                cs4_l = Grid_name.Styles.Add("黄色Left")
                cs4_l.BackColor = System.Drawing.ColorTranslator.FromOle(Color)
                cs4_l.TextAlign = TextAlignEnum.LeftCenter
                Grid = Grid_name.GetCellRange(Rows, Cols, Rowsel, Colsel)
                Grid.Style = cs4_l
            Case "水色Left"
                cs5_l = Grid_name.Styles.Add("水色Left")
                cs5_l.BackColor = System.Drawing.ColorTranslator.FromOle(Color)
                cs5_l.TextAlign = TextAlignEnum.LeftCenter
                Grid = Grid_name.GetCellRange(Rows, Cols, Rowsel, Colsel)
                Grid.Style = cs5_l
        End Select

    End Function
End Class
