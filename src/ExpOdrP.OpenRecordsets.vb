' Opens the ADO recordsets the order export form works on, each over a Jet .MDB table, and keeps
' the connection, recordset and an RsOp flag set to "Y" in shared fields. Each OpenRsN branches on
' GoVer. For any value other than "LOCAL" or "AZURE", it runs a preparation routine and opens its
' own Connection through the Jet 4.0 provider with PSWD. For those two values, it fills TempMdb
' and TempsqlStr, calls CheckDbConnecting and opens on TempConn. PINO and the directory fields
' must be set before these are called.
Imports ADODB
Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form
    '----------------------- 將最新的[生管檔] OPEN ----------------------- 
    Dim BigcNoRec
    Sub OpenRs1()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoPiFile()
            ' The trailing ";" is needed because the password clause is appended right after it.
            ' For example, OPIDIR "D:\PI\" and PINO "A01" give "Data Source=D:\PI\A01.MDB;Jet
            ' OLEDB:Database Password=...".
            Mdb1 = OPIDIR & PINO & ".MDB;"
            SqlString1 = "TABLE1"
            Conn1 = New Connection
            Rs1 = New Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.CursorLocation = CursorLocationEnum.adUseServer
            ' Index is set before Open because it only takes effect on a server-side cursor opened
            ' as a direct table.
            Rs1.Index = "FCTY"
            ' 1, 3 and 512 are adOpenKeyset, adLockOptimistic and adCmdTableDirect. The whole
            ' TABLE1 is opened updatable rather than through a query.
            Rs1.Open(SqlString1, Conn1, 1, 3, 512)
            RsOp1 = "Y"
        Else
            Text = "OPEN 1"
            ' There is no trailing ";" here, since this path is not concatenated into a connection
            ' string in this method.
            TempMdb = OPIDIR & PINO & ".MDB"
            TempsqlStr = "TABLE1"
            ' The TempConn passed to Open below is expected to be ready once this call returns.
            CheckDbConnecting()
            Rs1 = New Recordset
            Rs1.CursorLocation = CursorLocationEnum.adUseServer
            Rs1.Index = "FCTY"
            Rs1.Open(TempsqlStr, TempConn, 1, 3, 512)
            RsOp1 = "Y"
        End If
        ' Records that Rs1 is currently ordered by the FCTY index.
        NowIndex = "FCTY"
        ' The BIGCLASS table is opened only for the ODRBIG print form, and always through its own
        ' connection regardless of GoVer.
        If PRTFORM = "ODRBIG" Then
            ClassificationFile()
            Mdb9 = OperDir & "BIGCLASS.MDB;"
            SqlString9 = "TABLE1"

            Conn9 = New Connection
            Rs9 = New Recordset
            Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs9.CursorLocation = CursorLocationEnum.adUseServer
            Rs9.Index = "CODE"
            Rs9.Open(SqlString9, Conn9, 1, 3, 512)
            RsOp9 = "Y"
            ' EOF or BOF immediately after opening means the table has no rows.
            If Rs9.EOF Or Rs9.BOF Then
                BigcNoRec = "Y"
            Else
                BigcNoRec = "N"
            End If
        End If
    End Sub

    Sub OpenRs8()
        ' Same two-path pattern as OpenRs1, on the FCTYLIST table ordered by CODE.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoFaList()
            Conn8 = New Connection
            Rs8 = New Recordset
            Mdb8 = OFctyDir & "FCTYLIST.MDB;"
            SqlString8 = "FCTYLIST"
            Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs8.CursorLocation = CursorLocationEnum.adUseServer
            Rs8.Index = "CODE"
            Rs8.Open(SqlString8, Conn8, 1, 3, 512)
            RsOp8 = "Y"
        Else
            Text = "OPEN 8"
            TempMdb = OFctyDir & "FCTYLIST.MDB"
            TempsqlStr = "FCTYLIST"
            CheckDbConnecting()
            Rs8 = New Recordset
            Rs8.CursorLocation = CursorLocationEnum.adUseServer
            Rs8.Index = "CODE"
            Rs8.Open(TempsqlStr, TempConn, 1, 3, 512)
            RsOp8 = "Y"
        End If
    End Sub

    Sub OpenRs4()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoOdrRmk()
            Conn4 = New Connection
            Rs4 = New Recordset
            Mdb4 = OperDir & "ODRRMK.MDB;"
            Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs4.CursorLocation = CursorLocationEnum.adUseServer
            SqlString4 = "ODRRMK"
            Rs4.Index = "FCTY"
            Rs4.Open(SqlString4, Conn4, 1, 3, 512)
            RsOp4 = "Y"
        Else
            Text = "OPEN 4"
            TempMdb = OperDir & "ODRRMK.MDB"
            TempsqlStr = "ODRRMK"
            ' Unlike OpenRs1 and OpenRs8, the preparation routine still runs on the LOCAL/AZURE
            ' path, before the connection check.
            AdoOdrRmk()
            CheckDbConnecting()
            Rs4 = New Recordset
            Rs4.CursorLocation = CursorLocationEnum.adUseServer
            Rs4.Index = "FCTY"
            Rs4.Open(TempsqlStr, TempConn, 1, 3, 512)
            RsOp4 = "Y"
        End If
    End Sub

    Sub OpenRs6()

        ' TODES is set before either branch, so AdoOdrAcnt sees "ODR" whenever it runs.
        TODES = "ODR"
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoOdrAcnt()
            Conn6 = New Connection
            Rs6 = New Recordset
            Mdb6 = OOdrAcntDir & Trim(PINO) & ".MDB;"

            Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs6.CursorLocation = CursorLocationEnum.adUseServer
            Rs6.Index = "CODE"
            SqlString6 = "TABLE1"
            Rs6.Open(SqlString6, Conn6, 1, 3, 512)
            RsOp6 = "Y"
        Else
            Text = "OPEN 6"
            TempMdb = OOdrAcntDir & Trim(PINO) & ".MDB"
            TempsqlStr = "TABLE1"
            ' On this path AdoOdrAcnt runs only when Dir finds no file at TempMdb.
            If Trim(Dir(TempMdb)) = "" Then
                AdoOdrAcnt()
            End If
            CheckDbConnecting()
            Rs6 = New Recordset
            Rs6.CursorLocation = CursorLocationEnum.adUseServer
            Rs6.Index = "CODE"
            Rs6.Open(TempsqlStr, TempConn, 1, 3, 512)
            RsOp6 = "Y"
        End If
        ' II receives the row count of TABLE1 after either branch.
        II = Rs6.RecordCount
    End Sub

    ''' <summary>
    ''' Runs only the own-connection path, whatever the value of GoVer.
    ''' </summary>
    Sub OpenRs1old()
        AdoPiFile()
        Mdb1 = OPIDIR & PINO & ".MDB;"
        SqlString1 = "TABLE1"
        Conn1 = New Connection
        Rs1 = New Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs1.CursorLocation = CursorLocationEnum.adUseServer
        Rs1.Index = "FCTY"
        Rs1.Open(SqlString1, Conn1, 1, 3, 512)
        RsOp1 = "Y"
    End Sub

    Sub OpenRs8old()
        AdoFaList()
        Conn8 = New Connection
        Rs8 = New Recordset
        Mdb8 = OFctyDir & "FCTYLIST.MDB;"
        SqlString8 = "FCTYLIST"
        Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & " Jet OLEDB:Database Password=" & PSWD & ";")
        Rs8.CursorLocation = CursorLocationEnum.adUseServer
        Rs8.Index = "CODE"
        Rs8.Open(SqlString8, Conn8, 1, 3, 512)
        RsOp8 = "Y"
    End Sub

    Sub OpenRs4old()
        AdoOdrRmk()
        SqlString4 = "ODRRMK"
        Conn4 = New Connection
        Rs4 = New Recordset
        Mdb4 = OperDir & "ODRRMK.MDB;"
        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & " Jet OLEDB:Database Password=" & PSWD & ";")
        Rs4.CursorLocation = CursorLocationEnum.adUseServer
        Rs4.Index = "FCTY"
        Rs4.Open(SqlString4, Conn4, 1, 3, 512)
        RsOp4 = "Y"
    End Sub

    ''' <summary>
    ''' Single-path counterpart of OpenRs6; it always calls AdoOdrAcnt and also sets II.
    ''' </summary>
    Sub OpenRs6old()
        TODES = "ODR"
        AdoOdrAcnt()
        Conn6 = New Connection
        Rs6 = New Recordset
        Mdb6 = OOdrAcntDir & Trim(PINO) & ".MDB;"

        Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & " Jet OLEDB:Database Password=" & PSWD & ";")
        Rs6.CursorLocation = CursorLocationEnum.adUseServer
        Rs6.Index = "CODE"
        SqlString6 = "TABLE1"
        Rs6.Open(SqlString6, Conn6, 1, 3, 512)
        RsOp6 = "Y"
        II = Rs6.RecordCount
    End Sub
    Sub ReOpenRs6()

    End Sub

End Class
