Imports ADODB
Imports ADOX
Imports System
Public Class Eco_MdbTools
    Public Sub New()
    End Sub

    ' 空のMDBファイルcreate
    Function CreateDatabase(ByVal mdb_name As String, ByVal mdb_pass As String) As Integer
        ' Returns 0 on success, -1 when the name has no folder part or that folder does not exist,
        ' and -3 when creating the file fails. The name is given without extension because ".mdb"
        ' is appended.
        Dim cat As New Catalog
        Dim cnct As Connection
        Dim stt As String

        '* dbフェイル名作成
        Dim mdb_wextname = mdb_name & ".mdb"

        ' A name without a backslash makes LastIndexOf return -1, which is reported as -1.
        Dim sepPos = mdb_name.LastIndexOf("\"c)
        If sepPos < 0 Then
            Return -1
        End If
        ' For "C:\data\book" the last backslash is at index 7, so dirname is "C:\data" and the
        ' file becomes "C:\data\book.mdb".
        Dim dirname = mdb_name.Substring(0, sepPos)
        If IO.Directory.Exists(dirname) = False Then
            Return -1
        End If


        '* データベースcreate
        If System.IO.File.Exists(mdb_wextname) = True Then
            ' An existing file with the same name is overwritten.
            System.IO.File.Delete(mdb_wextname)
        End If

        '* 接続Bztをset
        stt = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
        stt = stt & mdb_wextname
        stt = stt & ";Jet OLEDB:Database Password="
        stt = stt & mdb_pass
        stt = stt & ";"

        Try
            ' Create writes the new empty database file and leaves an open connection to it in the
            ' catalog's ActiveConnection.
            cat.Create(stt)
            cnct = cat.ActiveConnection
            ' Closing the catalog's connection releases the new file.
            cnct.Close()
            Publication.MRComObject(cat)
        Catch e As Exception
            MsgBox("エラー")
            ' Create may have failed before any connection existed, so the connection is fetched
            ' again and closed only if present. Errors here are swallowed so the catalog is still
            ' released and -3 returned.
            Try
                cnct = cat.ActiveConnection
                If Not IsNothing(cnct) Then
                    cnct.Close()
                End If
            Catch ex As Exception
            End Try
            Publication.MRComObject(cat)
            Return -3
        End Try
        Return 0
    End Function

    ' コピh
    Function CopyTables(ByRef src As Connection, ByRef dst As Connection, ByVal TableName As ArrayList) As Integer
        ' Builds empty tables in dst that copy the name, and each column's name, type and defined
        ' size, of listed tables in src. No rows are copied. Listed names missing from src are
        ' skipped, and the result is always 0.
        Dim scat As New Catalog
        Dim dcat As New Catalog
        Dim htable As New Hashtable
        Dim TbName As String
        ' The hashtable serves as a set, so a table listed twice is created once.
        For Each TbName In TableName
            ' Hashtable string keys are case-sensitive, so listed names must match the source
            ' names exactly.
            If IsNothing(htable.Item(TbName)) = True Then
                htable.Item(TbName) = TbName
            End If
        Next
        scat.ActiveConnection = src
        dcat.ActiveConnection = dst
        '* オブジェクトcreate
        Dim col As Column
        ' Looping over the source catalog means tables are created in its order, and only for
        ' names it actually contains.
        For Each tbls As Table In scat.Tables
            If IsNothing(htable.Item(tbls.Name)) = False Then
                Dim tbld As New Table

                tbld.Name = CType(htable.Item(tbls.Name), String)
                For Each col In tbls.Columns
                    tbld.Columns.Append(col.Name, col.Type, col.DefinedSize)
                Next
                dcat.Tables.Append(tbld)
            End If
        Next
        Publication.MRComObject(scat)
        Publication.MRComObject(dcat)
        Return 0
    End Function

    ' こぴ彳ぅ
    Function CopyValue(ByRef src As Connection, ByRef dst As Connection, ByVal TableName As ArrayList) As Integer
        ' The two recordsets are reused for every table and closed after each one. If an error
        ' stops the loop, Finally closes whichever is still open and releases both before the
        ' error reaches the caller.
        Dim srs As New Recordset
        Dim drs As New Recordset
        Dim stt As String

        Dim Flds As Field
        Dim TbName As String
        Try
        For Each TbName In TableName
            stt = "DELETE * FROM " + TbName
            ' All existing rows in dst are removed before copying.
            dst.Execute(stt)

            stt = "SELECT * FROM " + TbName
            srs.Open(stt, src, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            ' Destination fields are set by the source field names, so each dst table must already
            ' exist with every column of its source table.
            drs.Open(TbName, dst, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            While (srs.EOF = False)
                drs.AddNew()
                For Each Flds In srs.Fields
                    drs.Fields(Flds.Name).Value = Flds.Value
                Next
                drs.Update()
                srs.MoveNext()
            End While

            srs.Close()
            drs.Close()
        Next
        Finally
            If srs.State <> ObjectStateEnum.adStateClosed Then
                srs.Close()
            End If
            If drs.State <> ObjectStateEnum.adStateClosed Then
                drs.Close()
            End If
            Publication.MRComObject(srs)
            Publication.MRComObject(drs)
        End Try
        Return 0
    End Function

End Class
