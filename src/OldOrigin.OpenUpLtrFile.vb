' Opens the UPLTR table of a password-protected Jet database in OperDir as an editable server-side
' keyset recordset, after calling UpLtrFile.
Imports ADODB
Partial Public Class OldOrigin
    Inherits System.Windows.Forms.Form

    Sub OpenUpLtrFile()
        UpLtrFile()

        SqlString = "UPLTR"

        ' The trailing semicolon separates Data Source from the password key in the connection
        ' string.
        Mdb = OperDir & "UPPERLTR.MDB;"

        UpLtrConn = New ADODB.Connection

        UpLtrRs = New Recordset

        UpLtrConn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb & "Jet OLEDB:Database Password=" & PSWD & ";")

        UpLtrRs.CursorLocation = CursorLocationEnum.adUseServer

        ' adCmdTableDirect makes SqlString a table name rather than a query.
        UpLtrRs.Open(SqlString, UpLtrConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
    End Sub
 
End Class
