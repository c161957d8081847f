' Opens three password-protected Jet databases as editable recordsets: the S file for the current
' PKNO, the factory list, and the PI file for that PKNO. Each recordset is a whole table on a
' server-side keyset cursor with optimistic locking, with an index set for lookups. When GoVer is
' LOCAL or AZURE, the factory list reuses TempConn after CheckDbConnecting instead of opening its
' own connection.
Partial Public Class ExpPkReport
    Inherits System.Windows.Forms.Form

    Sub CallPkMeaFile()
        ExpTableStru.AdoPkMea()
        ' The trailing semicolon in Mdb15 separates Data Source from the password clause in the
        ' connection string, so with PKNO "123" the file part is PkMeaDir & "S123.MDB;".
        Mdb15 = PkMeaDir & "S" & ExpTableStru.PKNO & ".MDB;"
        SqlString15 = "TABLE1"
        Conn15 = New ADODB.Connection
        Rs15 = New ADODB.Recordset
        Conn15.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb15 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs15.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs15.Index = "FCTYPINO"
        Rs15.Open(SqlString15, Conn15, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
        ' RsOp15 becomes "Y" only after Open returns, so a failed open leaves the flag unchanged.
        RsOp15 = "Y"


        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            ExpTableStru.AdoFaList()
            Mdb16 = OFctyDir & "FCTYLIST.MDB;"
            SqlString16 = "FCTYLIST"
            Conn16 = New ADODB.Connection
            Rs16 = New ADODB.Recordset
            Conn16.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb16 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs16.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs16.Index = "CODE"
            Rs16.Open(SqlString16, Conn16, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
            RsOp16 = "Y"
        Else
            TempMdb = OFctyDir & "FCTYLIST.MDB"
            TempsqlStr = "FCTYLIST"
            ' TempMdb and TempsqlStr are set before this call, and then Rs16 opens on TempConn
            ' rather than on a connection made here.
            CheckDbConnecting()
            Rs16 = New ADODB.Recordset
            Rs16.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs16.Index = "CODE"
            Rs16.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
            RsOp16 = "Y"
        End If

        ExpTableStru.PiInPkMea()
        ' PKNO is read again after PiInPkMea.
        Mdb18 = PkMeaDir & "PI" & ExpTableStru.PKNO & ".MDB;"
        SqlString18 = "TABLE1"
        Conn18 = New ADODB.Connection
        Rs18 = New ADODB.Recordset
        Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb18 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs18.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs18.Index = "PINO"
        Rs18.Open(SqlString18, Conn18, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
        RsOp18 = "Y"
    End Sub

End Class
