' Stands in for JRO (Microsoft Jet and Replication Objects) as PELNEREX uses it: part of the Jet
' replacement over SQLite (see ADODB.vb). CompactDatabase writes a compacted copy of the source
' database to the destination file (SQLite VACUUM INTO).
Imports ADODB

Namespace JRO

    Public Class JetEngine
        Public Sub CompactDatabase(ByVal SourceConnection As String, ByVal Destconnection As String)
            Dim dest = JetDatabase.DataSourceOf(Destconnection)
            If System.IO.File.Exists(dest) Then Throw JetError.Make(-2147217897, "Database already exists.")
            Dim src = JetDatabase.OpenFor(SourceConnection, False)
            Try
                src.Exec("VACUUM INTO @p0", dest)
            Finally
                src.Release()
            End Try
        End Sub
    End Class

    Public Class JetEngineClass
        Inherits JetEngine
    End Class

End Namespace
