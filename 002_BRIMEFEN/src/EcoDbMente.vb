''' <summary>
''' Widens text columns in the work database over the shared connection. The constructor runs the
''' change, so each new instance reissues the four ALTER TABLE statements against
''' Publication.EcoMDB.
''' </summary>
Public Class EcoDbMente

    Public Sub New()
        D200708_ワークデータベース項目長修正()
    End Sub

    '* ワークデータベースの項目長を修正
    Public Function D200708_ワークデータベース項目長修正() As Boolean
        ' ans is never changed, so the function returns True, or an exception from Execute
        ' propagates.
        Dim ans As Boolean = True
        Dim stt As String

        stt = "ALTER TABLE T201_製品用シート ALTER COLUMN 製品用シート名称 TEXT(61)"
        Publication.EcoMDB.Conect.Execute(stt)

        stt = "ALTER TABLE T301_サイト用シート ALTER COLUMN サイト用シート名称 TEXT(61)"
        Publication.EcoMDB.Conect.Execute(stt)

        stt = "ALTER TABLE T900_更新履歴管理表情報 ALTER COLUMN 製品名 TEXT(255)"
        Publication.EcoMDB.Conect.Execute(stt)

        stt = "ALTER TABLE T900_更新履歴管理表情報 ALTER COLUMN 製品形式 TEXT(128)"
        Publication.EcoMDB.Conect.Execute(stt)

        Return ans
    End Function

End Class
