' Opens ADO recordsets on password-protected Jet databases and closes them again, tracking each
' open recordset with a matching RsOpN flag set to "Y". Most open routines call a preparation
' helper first, then build a Jet connection string from a directory, a file name and PSWD. Each
' opens a table directly through a named index, with a client-side, dynamic, optimistic cursor.
' When GoVer is "LOCAL" or "AZURE", OpenRs3 and OpenRs8 instead fill TempMdb and TempsqlStr, call
' CheckDbConnecting and open on TempConn, so no ConnN of their own is opened. CloseRsConn undoes
' all of these by reading the flags, and it leaves TempConn open.
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears InvKind2 on both sides of the AdoPiMore call and sets KillMdb to "Y" before it. It
    ''' then opens PIRECORD in OperDir's PIMORE.MDB through the PINUMBER index and stores the row
    ''' count in AA1. OperDir must already hold a directory; OpenRs3 is one routine that sets it.
    ''' </summary>
    Public Sub OpenRs11()
        KillMdb = "Y"
        InvKind2 = ""
        AdoPiMore()
        InvKind2 = ""
        Mdb11 = OperDir & "PIMORE.MDB;"
        SqlString11 = "PIRECORD"
        Conn11 = New ADODB.Connection
        Rs11 = New ADODB.Recordset
        Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' The client cursor location is set before Open, because the cursor location must be
        ' chosen before the recordset opens.
        Rs11.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Rs11.Index = "PINUMBER"
        Rs11.Open(SqlString11, Conn11, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' This flag is what makes CloseRsConn close both Rs11 and Conn11.
        RsOp11 = "Y"

        ' The count is read right after Open on a client-side cursor.
        AA1 = Rs11.RecordCount

    End Sub
    ''' <summary>
    ''' Closes only the recordsets whose flag is "Y" and clears each flag afterwards. A second call,
    ''' or a recordset that was never opened, is therefore skipped. Conn4, Conn5, Conn9 and Conn11
    ''' are closed in every mode. Every other connection is closed only when GoVer is neither
    ''' "LOCAL" nor "AZURE", because in those modes the recordset sits on the shared TempConn, as
    ''' OpenRs3 and OpenRs8 show.
    ''' </summary>
    Public Sub CloseRsConn()
        If RsOp1 = "Y" Then
            Rs1.Close()
            ' Example: with GoVer "AZURE", Rs1 is closed and RsOp1 is cleared, but Conn1.Close is
            ' skipped.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn1.Close()
            End If
            RsOp1 = ""
        End If
        If RsOp2 = "Y" Then
            Rs2.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn2.Close()
            End If
            RsOp2 = ""
        End If
        If RsOp3 = "Y" Then
            Rs3.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn3.Close()
            End If
            RsOp3 = ""
        End If
        ' Rs4 always has its own Conn4, because OpenRs4 has no shared-connection branch.
        If RsOp4 = "Y" Then
            Rs4.Close()
            Conn4.Close()
            RsOp4 = ""
        End If
        If RsOp5 = "Y" Then
            Rs5.Close()
            Conn5.Close()
            RsOp5 = ""
        End If
        If RsOp6 = "Y" Then
            Rs6.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn6.Close()
            End If
            RsOp6 = ""
        End If
        If RsOp7 = "Y" Then
            Rs7.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn7.Close()
            End If
            RsOp7 = ""
        End If
        If RsOp8 = "Y" Then
            Rs8.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn8.Close()
            End If
            RsOp8 = ""
        End If
        ' OpenRs9 always opens Conn9 itself, so this block closes it unconditionally.
        If RsOp9 = "Y" Then
            Rs9.Close()
            Conn9.Close()
            RsOp9 = ""
        End If
        If RsOp10 = "Y" Then
            Rs10.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn10.Close()
            End If
            RsOp10 = ""
        End If
        ' OpenRs11 always opens Conn11 itself, so this block closes it in every mode.
        If RsOp11 = "Y" Then
            Rs11.Close()
            Conn11.Close()
            RsOp11 = ""
        End If
        If RsOp12 = "Y" Then
            Rs12.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn12.Close()
            End If
            RsOp12 = ""
        End If
        If RsOp13 = "Y" Then
            Rs13.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn13.Close()
            End If
            RsOp13 = ""
        End If
        If RsOp14 = "Y" Then
            Rs14.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn14.Close()
            End If
            RsOp14 = ""
        End If
        If RsOp15 = "Y" Then
            Rs15.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn15.Close()
            End If
            RsOp15 = ""
        End If
        If RsOp16 = "Y" Then
            Rs16.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn16.Close()
            End If
            RsOp16 = ""
        End If
        If RsOp17 = "Y" Then
            Rs17.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn17.Close()
            End If
            RsOp17 = ""
        End If
        If RsOp18 = "Y" Then
            Rs18.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn18.Close()
            End If
            RsOp18 = ""
        End If
        If RsOp19 = "Y" Then
            Rs19.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn19.Close()
            End If
            RsOp19 = ""
        End If
        If RsOp32 = "Y" Then
            Rs32.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn32.Close()
            End If
            RsOp32 = ""
        End If
        If RsOp33 = "Y" Then
            Rs33.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn33.Close()
            End If
            RsOp33 = ""
        End If
        If RsOp34 = "Y" Then
            Rs34.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn34.Close()
            End If
            RsOp34 = ""
        End If
        If RsOp35 = "Y" Then
            Rs35.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn35.Close()
            End If
            RsOp35 = ""
        End If
        If RsOp36 = "Y" Then
            Rs36.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn36.Close()
            End If
            RsOp36 = ""
        End If
        If RsOp37 = "Y" Then
            Rs37.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn37.Close()
            End If
            RsOp37 = ""
        End If
        If RsOp38 = "Y" Then
            Rs38.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn38.Close()
            End If
            RsOp38 = ""
        End If
        If RsOp39 = "Y" Then
            Rs39.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn39.Close()
            End If
            RsOp39 = ""
        End If
    End Sub
    ''' <summary>
    ''' Sets OPIDIR and OperDir from NewPiDir, then opens TABLE1 of the database named by the
    ''' trimmed PINO in OPIDIR, using the ITMREC index.
    ''' </summary>
    Public Sub OpenRs3()
        OPIDIR = NewPiDir & "OPERATE\PI-FILE\"
        OperDir = NewPiDir & "OPERATE\"
        TblName = "TABLE1"
        ' Outside LOCAL/AZURE, AdoPiFile runs and a private Conn3 is opened. Otherwise the
        ' recordset reuses TempConn, which CheckDbConnecting prepares from TempMdb and TempsqlStr.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoPiFile()
            Mdb3 = OPIDIR & Trim(PINO) & ".MDB;"
            Conn3 = New ADODB.Connection
            Rs3 = New ADODB.Recordset
            Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb3 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            SqlString3 = "TABLE1"
            Rs3.Index = "ITMREC"
            Rs3.Open(SqlString3, Conn3, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp3 = "Y"
        Else
            TempMdb = OPIDIR + Trim(PINO) + ".MDB"
            TempsqlStr = "TABLE1"
            Call CheckDbConnecting()
            Rs3 = New ADODB.Recordset
            Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Rs3.Index = "ITMREC"
            Rs3.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp3 = "Y"

            ' When the table's field count differs from MPIZ, the recordset is closed and
            ' AdoPiFile runs before the connection is checked again and TABLE1 is reopened.
            ' Example: with MPIZ 40 and a 38-field table, this branch reopens the table. The
            ' second open is not counted again, and RsOp3 stays "Y" throughout.
            If Rs3.Fields.Count <> MPIZ Then
                Rs3.Close()

                AdoPiFile()
                Call CheckDbConnecting()

                Rs3 = New ADODB.Recordset
                Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                Rs3.Index = "ITMREC"
                Rs3.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp3 = "Y"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Chooses ExpCmbInvDir when either PIQT or Para is "CMB", and ExpInvDir otherwise. The file
    ''' name is PINO used without Trim, followed by ".MDB;".
    ''' </summary>
    Public Sub OpenRs4()
        If PIQT = "CMB" Or Para = "CMB" Then
            TblName = "TABLE1"
            ' CC is "CMB" only for the duration of the AdoInFile call and is emptied right after
            ' it.
            CC = "CMB"
            AdoInFile()
            CC = ""
            Mdb4 = ExpCmbInvDir + PINO + ".MDB;"
        Else
            TblName = "TABLE1"
            AdoInFile()
            Mdb4 = ExpInvDir + PINO + ".MDB;"
        End If
        Conn4 = New ADODB.Connection
        Rs4 = New ADODB.Recordset
        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' The PINOSRCN index is assigned before Open, as in every routine here.
        Rs4.Index = "PINOSRCN"
        SqlString4 = "TABLE1"
        Rs4.Open(SqlString4, Conn4, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp4 = "Y"
    End Sub
    ''' <summary>
    ''' Opens FCTYLIST in OFctyDir's FCTYLIST.MDB through the CODE index. It uses the same two-mode
    ''' split as OpenRs3 but has no field-count check.
    ''' </summary>
    Public Sub OpenRs8()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoFaList()
            Conn8 = New ADODB.Connection
            Rs8 = New ADODB.Recordset
            Mdb8 = OFctyDir + "FCTYLIST.MDB;"
            SqlString8 = "FCTYLIST"
            Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Rs8.Index = "CODE"
            Rs8.Open(SqlString8, Conn8, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp8 = "Y"
        Else
            ' Sets the form's caption to "OPEN 8", and only on the LOCAL/AZURE path.
            Text = "OPEN 8"
            TempMdb = OFctyDir & "FCTYLIST.MDB"
            TempsqlStr = "FCTYLIST"
            Call CheckDbConnecting()

            Rs8 = New ADODB.Recordset
            Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Rs8.Index = "CODE"
            Rs8.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp8 = "Y"


        End If


    End Sub
    ''' <summary>
    ''' Opens TABLE1 of AcntDir's ODRFLOW.MDB through the PINUMBERPKNO index. The routine always
    ''' creates Conn9, which matches CloseRsConn closing Conn9 in every mode.
    ''' </summary>
    Public Sub OpenRs9()
        AdoOdrFlow()
        Mdb9 = AcntDir & "ODRFLOW.MDB;"
        Conn9 = New ADODB.Connection
        Rs9 = New ADODB.Recordset
        Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Rs9.Index = "PINUMBERPKNO"
        SqlString9 = "TABLE1"
        Rs9.Open(SqlString9, Conn9, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp9 = "Y"
    End Sub

End Class
