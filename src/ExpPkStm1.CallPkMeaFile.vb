' Opens the S and PI databases for PKNO plus the factory list, leaving each as an updatable
' indexed recordset whose RsOp flag is then set to "Y".
Imports ADODB
Partial Public Class ExpPkStm1
    Inherits System.Windows.Forms.Form

    Sub CallPkMeaFile()

        ' The path ends in a semicolon, which closes the Data Source value before the password
        ' property is appended to the connection string.
        AdoPkMea() : Mdb15 = PkMeaDir & "S" & PKNO & ".MDB;" : SqlString15 = "TABLE1"
        Conn15 = New ADODB.Connection : Rs15 = New ADODB.Recordset
        Conn15.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb15 & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' This uses a server-side cursor, with the index named before Open, and 1, 3 and 512
        ' request a keyset cursor, optimistic locking and table-direct access.
        Rs15.CursorLocation = 2 : Rs15.Index = "FCTYPINO"
        Rs15.Open(SqlString15, Conn15, 1, 3, 512) : RsOp15 = "Y"

        If Not GoVer = "LOCAL" And Not GoVer = "AZURE" Then
            AdoFaList() : Mdb16 = OFctyDir & "FCTYLIST.MDB;" : SqlString16 = "FCTYLIST"
            Conn16 = New ADODB.Connection : Rs16 = New ADODB.Recordset
            Conn16.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb16 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs16.CursorLocation = 2 : Rs16.Index = "CODE"
            Rs16.Open(SqlString16, Conn16, 1, 3, 512) : RsOp16 = "Y"
        Else
            'FCTYLIST
            TempMdb = OFctyDir & "FCTYLIST.MDB" : TempsqlStr = "FCTYLIST"
            ' For LOCAL and AZURE, the factory list opens on the shared TempConn rather than on a
            ' connection of its own.
            CheckDbConnecting()
            Rs16 = New ADODB.Recordset
            Rs16.CursorLocation = 2 : Rs16.Index = "CODE"
            Rs16.Open(TempsqlStr, TempConn, 1, 3, 512) : RsOp16 = "Y"
        End If

        PiInPkMea()
        Mdb18 = PkMeaDir & "PI" & PKNO & ".MDB;" : SqlString18 = "TABLE1"
        Conn18 = New ADODB.Connection : Rs18 = New ADODB.Recordset
        Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb18 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs18.CursorLocation = 2 : Rs18.Index = "PINO"
        Rs18.Open(SqlString18, Conn18, 1, 3, 512) : RsOp18 = "Y"

    End Sub
End Class
