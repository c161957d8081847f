' Opens ADO recordsets over Jet MDB files and stores each connection and recordset in shared form
' fields (Conn1/Rs1, Conn4/Rs4, Conn6/Rs6, Conn8/Rs8, Conn9/Rs9), setting the matching RsOpN flag
' to "Y" once open. OpenRs1, OpenRs4, OpenRs6 and OpenRs8 branch on GoVer. For any value other
' than "LOCAL" or "AZURE", they call a helper and then open their own Jet connection using PSWD.
' Otherwise they set TempMdb and TempsqlStr, call CheckDbConnecting and open on TempConn. The
' methods ending in "old" repeat only the first branch. PINO, PSWD and the directory fields must
' be set before any of them runs.
Imports ADODB

Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Untyped, so it holds an Object. It is set only by OpenRs1 when PRTFORM is "ODRBIG": "Y" if
    ''' the BIGCLASS table came up empty, otherwise "N". It is never assigned on any other path.
    ''' </summary>
    Dim BigcNoRec
    Public Sub OpenRs1()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoPiFile()
            ' The trailing ";" lets the path be concatenated directly before "Jet OLEDB:Database
            ' Password". For example, a PINO of "A1" gives "...A1.MDB;". TempMdb in the other
            ' branch omits it.
            Mdb1 = OPIDIR + PINO + ".MDB;"
            SqlString1 = "TABLE1"
            Conn1 = New Connection
            Rs1 = New Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb1 + "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.CursorLocation = CursorLocationEnum.adUseClient
            Rs1.Index = "FCTY"
            ' The arguments are a keyset cursor (1), optimistic locking (3) and table-direct
            ' access (512). Table-direct opens TABLE1 by name, so the Index set above can apply.
            Rs1.Open(SqlString1, Conn1, 1, 3, 512)
            RsOp1 = "Y"
        Else
            Me.Text = "OPEN 1"
            TempMdb = OPIDIR + PINO + ".MDB"
            TempsqlStr = "TABLE1"
            ' TempMdb and TempsqlStr must already be assigned when this runs. Rs1 is then opened
            ' on TempConn rather than Conn1, so Conn1 is left untouched on this path.
            CheckDbConnecting()
            Rs1 = New Recordset
            Rs1.CursorLocation = CursorLocationEnum.adUseClient
            Rs1.Index = "FCTY"
            Rs1.Open(TempsqlStr, TempConn, 1, 3, 512)
            RsOp1 = "Y"
        End If
        ' Records the index now active on Rs1, whichever branch opened it.
        NowIndex = "FCTY"
        ' BIGCLASS is opened for "ODRBIG" under either GoVer branch, always through its own Conn9
        ' Jet connection.
        If PRTFORM = "ODRBIG" Then
            ClassificationFile()
            Mdb9 = OperDir + "BIGCLASS.MDB;"
            SqlString9 = "TABLE1"
            Conn9 = New Connection
            Rs9 = New Recordset
            Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb9 + "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs9.CursorLocation = CursorLocationEnum.adUseClient
            Rs9.Index = "CODE"
            Rs9.Open(SqlString9, Conn9, 1, 3, 512)
            RsOp9 = "Y"
            ' On a freshly opened recordset, EOF or BOF being true means the table has no rows.
            If Rs9.EOF = True Or Rs9.BOF = True Then
                BigcNoRec = "Y"
            Else
                BigcNoRec = "N"
            End If
        End If
    End Sub
    Public Sub OpenRs8()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoFaList()
            Conn8 = New Connection
            Rs8 = New Recordset
            Mdb8 = OFctyDir + "FCTYLIST.MDB;"
            SqlString8 = "FCTYLIST"
            Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb8 + " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs8.CursorLocation = CursorLocationEnum.adUseClient
            Rs8.Index = "CODE"
            Rs8.Open(SqlString8, Conn8, 1, 3, 512)
            RsOp8 = "Y"
        Else
            Me.Text = "OPEN 8"
            TempMdb = OFctyDir + "FCTYLIST.MDB"
            TempsqlStr = "FCTYLIST"
            CheckDbConnecting()
            Rs8 = New Recordset
            Rs8.CursorLocation = CursorLocationEnum.adUseClient
            Rs8.Index = "CODE"
            Rs8.Open(TempsqlStr, TempConn, 1, 3, 512)
            RsOp8 = "Y"
        End If
    End Sub
    Public Sub OpenRs4()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoOdrRmk()
            Conn4 = New Connection
            Rs4 = New Recordset
            Mdb4 = OperDir + "ODRRMK.MDB;"
            Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb4 + " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs4.CursorLocation = CursorLocationEnum.adUseClient
            SqlString4 = "ODRRMK"
            Rs4.Index = "FCTY"
            Rs4.Open(SqlString4, Conn4, 1, 3, 512)
            RsOp4 = "Y"
        Else
            Me.Text = "OPEN 4"
            TempMdb = OperDir + "ODRRMK.MDB"
            TempsqlStr = "ODRRMK"
            ' Unlike OpenRs1 and OpenRs8, this branch still calls its helper before
            ' CheckDbConnecting.
            AdoOdrRmk()
            CheckDbConnecting()
            Rs4 = New Recordset
            Rs4.CursorLocation = CursorLocationEnum.adUseClient
            Rs4.Index = "FCTY"
            Rs4.Open(TempsqlStr, TempConn, 1, 3, 512)
            RsOp4 = "Y"
        End If
    End Sub
    Public Sub OpenRs6()
        ' Set before either branch, so the helper and the connection both see TODES as "ODR".
        TODES = "ODR"
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoOdrAcnt()
            Conn6 = New Connection
            Rs6 = New Recordset
            Mdb6 = OOdrAcntDir + Trim(PINO) + ".MDB;"
            Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb6 + " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs6.CursorLocation = CursorLocationEnum.adUseClient
            Rs6.Index = "CODE"
            SqlString6 = "TABLE1"
            Rs6.Open(SqlString6, Conn6, 1, 3, 512)
            RsOp6 = "Y"
        Else
            Me.Text = "OPEN 6"
            TempMdb = OOdrAcntDir + Trim(PINO) + ".MDB"
            TempsqlStr = "TABLE1"
            ' Dir returns "" when no file matches, so AdoOdrAcnt runs here only if the MDB is
            ' missing. The other branch calls it unconditionally.
            If Trim(Dir(TempMdb, FileAttribute.Normal)) = "" Then
                AdoOdrAcnt()
            End If
            CheckDbConnecting()
            Rs6 = New Recordset
            Rs6.CursorLocation = CursorLocationEnum.adUseClient
            Rs6.Index = "CODE"
            Rs6.Open(TempsqlStr, TempConn, 1, 3, 512)
            RsOp6 = "Y"
        End If
        ' With a client-side cursor the count is available right after Open, so II holds the
        ' number of rows in TABLE1.
        II = Rs6.RecordCount
    End Sub
    ''' <summary>
    ''' Same steps as the non-LOCAL/AZURE branch of OpenRs1, with no GoVer check and no BIGCLASS
    ''' handling.
    ''' </summary>
    Public Sub OpenRs1old()
        AdoPiFile()
        Mdb1 = OPIDIR + PINO + ".MDB;"
        SqlString1 = "TABLE1"
        Conn1 = New Connection
        Rs1 = New Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb1 + "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs1.CursorLocation = CursorLocationEnum.adUseClient
        Rs1.Index = "FCTY"
        Rs1.Open(SqlString1, Conn1, 1, 3, 512)
        RsOp1 = "Y"
    End Sub
    Public Sub OpenRs8old()
        AdoFaList()
        Conn8 = New Connection
        Rs8 = New Recordset
        Mdb8 = OFctyDir + "FCTYLIST.MDB;"
        SqlString8 = "FCTYLIST"
        Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb8 + " Jet OLEDB:Database Password=" & PSWD & ";")
        Rs8.CursorLocation = CursorLocationEnum.adUseClient
        Rs8.Index = "CODE"
        Rs8.Open(SqlString8, Conn8, 1, 3, 512)
        RsOp8 = "Y"

    End Sub
    Public Sub OpenRs4old()
        AdoOdrRmk()
        SqlString4 = "ODRRMK"
        Conn4 = New Connection
        Rs4 = New Recordset
        Mdb4 = OperDir + "ODRRMK.MDB;"
        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb4 + " Jet OLEDB:Database Password=" & PSWD & ";")
        Rs4.CursorLocation = CursorLocationEnum.adUseClient
        Rs4.Index = "FCTY"
        Rs4.Open(SqlString4, Conn4, 1, 3, 512)
        RsOp4 = "Y"

    End Sub
    ''' <summary>
    ''' Mirrors the first branch of OpenRs6, including setting TODES and II.
    ''' </summary>
    Public Sub OpenRs6old()
        TODES = "ODR"

        AdoOdrAcnt()
        Conn6 = New Connection
        Rs6 = New Recordset
        Mdb6 = OOdrAcntDir + Trim(PINO) + ".MDB;"
        Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb6 + " Jet OLEDB:Database Password=" & PSWD & ";")
        Rs6.CursorLocation = CursorLocationEnum.adUseClient
        Rs6.Index = "CODE"
        SqlString6 = "TABLE1"
        Rs6.Open(SqlString6, Conn6, 1, 3, 512)
        RsOp6 = "Y"

        II = Rs6.RecordCount
    End Sub
    Public Sub ReOpenRs6()

    End Sub
End Class
