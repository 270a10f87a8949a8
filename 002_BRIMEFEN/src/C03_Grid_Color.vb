''' <summary>
''' Loads two background colours for grid cells, the selection colour and the calculation colour,
''' from the settings table TM_設定管理 when an instance is created, and exposes them as read/write
''' properties. The constructor queries the whole settings row but keeps only columns 11 and 12. It
''' reads the first row of a forward-only, read-only recordset on EcoMDB.Conect, then closes it.
''' Values set later through the properties are not written back to the table.
''' </summary>
Public Class C03_Grid_Color

    '色情報
    Private G_Keisan_Color As Integer '計算（背景）色
    Private G_Sentaku_Color As Integer '選択（背景）色

    Public Sub New()

        Dim Rec As New ADODB.Recordset
        Dim Sql As String
        ''抽出
        ' 入力文字列    : SELECT
        '                       製品分類名最大数, シート名称最大数, 製品用行最大数, 製品用列最大数,
        '                       サイト用同一サイト行最大数, サイト用同一サイト列最大数, サイト用消耗品行最大数, サイト用排出物行最大数,
        '                       ステージ物流行最大数,ステージ使用行最大数,ステージ廃棄行最大数,
        '                       選択色,計算色,エラー色
        '                  FROM TM_設定管理
        Sql = "SELECT 製品分類名最大数, シート名称最大数, 製品用行最大数, 製品用列最大数, "
        Sql = Sql & " サイト用同一サイト行最大数, サイト用同一サイト列最大数, サイト用消耗品行最大数, サイト用排出物行最大数, "
        Sql = Sql & " ステージ物流行最大数, ステージ使用行最大数, ステージ廃棄行最大数, "
        Sql = Sql & " 選択色, 計算色, エラー色"
        Sql = Sql & " FROM TM_設定管理"

        Rec = New ADODB.Recordset
        Rec.Open(Sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        ' Fields are read by position, so index 11 is 選択色 and index 12 is 計算色 only while the
        ' SELECT list keeps its current order. The values are taken from the first row of the
        ' table.
        Pr_Sentaku_Color = CInt(Rec.Fields(11).Value) '選択（背景）色
        Pr_Keisan_Color = CInt(Rec.Fields(12).Value) '計算（背景）色

        Rec.Close()

    End Sub
    Public Property Pr_Keisan_Color() As Integer '計算（背景）色
        Get
            Return G_Keisan_Color
        End Get
        Set(ByVal Value As Integer)
            G_Keisan_Color = Value
        End Set
    End Property
    Public Property Pr_Sentaku_Color() As Integer '選択（背景）色 

        Get
            Return G_Sentaku_Color
        End Get
        Set(ByVal Value As Integer)
            G_Sentaku_Color = Value
        End Set

    End Property

End Class
