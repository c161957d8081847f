' Opens the FCTYLIST table in OFctyDir's FCTYLIST.MDB on its CODE index. It uses its own
' password-protected Jet connection, or TempConn when GoVer is LOCAL or AZURE, and sets RsOp13 to
' "Y".
Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    Public Sub OpenFalist()
        '開啟廠別清單檔
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            Call ExpTableStru.AdoFaList()
            ' The trailing semicolon in Mdb13 ends the data source so the password property can
            ' follow it in the connection string.
            Mdb13 = OFctyDir & "FCTYLIST.MDB;" : SqlString13 = "FCTYLIST"
            Conn13 = New ADODB.Connection : Rs13 = New ADODB.Recordset
            Conn13.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb13 & "Jet OLEDB:Database Password=" & PSWD & ";")
            ' Setting Index needs a server-side cursor and a table opened directly, hence option
            ' 512 (adCmdTableDirect).
            Rs13.CursorLocation = ADODB.CursorLocationEnum.adUseServer : Rs13.Index = "CODE"
            Rs13.Open(SqlString13, Conn13, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512) : RsOp13 = "Y"
        Else
            TempMdb = OFctyDir & "FCTYLIST.MDB" : TempsqlStr = "FCTYLIST"
            CheckDbConnecting() : Rs13 = New ADODB.Recordset
            Rs13.CursorLocation = ADODB.CursorLocationEnum.adUseServer : Rs13.Index = "CODE"
            Rs13.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512) : RsOp13 = "Y"
        End If
    End Sub

End Class
