' Opens the UPLTR table of the password-protected UPPERLTR.MDB Jet database as an editable,
' server-side keyset recordset held in UpLtrRs over UpLtrConn.
Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    Public Sub OpenUpLtrFile()
        Call UpLtrFile()

        SqlString = "UPLTR"
        ' The trailing semicolon is needed because the connection string appends the password key
        ' directly after this path.
        Mdb = OperDir + "UPPERLTR.MDB;"

        UpLtrConn = New ADODB.Connection
        UpLtrRs = New ADODB.Recordset

        UpLtrConn.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb & "Jet OLEDB:Database Password=" & PSWD & ";")
        UpLtrRs.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' With adCmdTableDirect, SqlString is read as a table name, not as a query.
        UpLtrRs.Open(SqlString, UpLtrConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)

    End Sub
End Class
