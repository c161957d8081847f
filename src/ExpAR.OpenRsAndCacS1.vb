' Opens the ADO recordsets that the ExpAR form keeps in shared fields, closes them again, and
' loads one code's name and amounts into form fields. Each OpenRsN method runs an Ado… helper,
' opens the named table directly with a keyset cursor and optimistic locking, sets the index used
' for later seeks, and marks the set open by putting "Y" in its RsOpN flag. CloseRsConn reads
' those flags, so only sets marked open get closed, and it resets each flag. Outside the LOCAL and
' AZURE modes each set gets its own Jet connection; in those modes OpenRs3 and OpenRs8 share
' TempConn. CacS1 needs Rs8 and Rs6 to be open already.
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    Public Sub OpenRs11()
        KillMdb = "Y"
        InvKind2 = ""
        AdoPiMore()
        InvKind2 = ""
        ' The path ends with ";", so it also ends the Data Source part of the connection string
        ' below, giving "Data Source=<OperDir>PIMORE.MDB;Jet OLEDB:Database Password=…;".
        Mdb11 = OperDir & "PIMORE.MDB;"
        SqlString11 = "PIRECORD"
        Conn11 = New ADODB.Connection
        Rs11 = New ADODB.Recordset
        Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & _
        "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs11.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' The index is set before Open, so seeks by PINUMBER work as soon as the table is open.
        Rs11.Index = "PINUMBER"
        Rs11.Open(Trim(SqlString11), Conn11, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp11 = "Y"
        ' With a client-side cursor, RecordCount gives the full row count of PIRECORD.
        AA1 = Rs11.RecordCount
    End Sub
    ''' <summary>
    ''' Each set is closed only when its RsOpN flag is "Y", so calling this twice, or before
    ''' anything was opened, does nothing for that set. Sets 4, 5, 9 and 11 always close their own
    ''' connection. The others close ConnN only outside LOCAL and AZURE. In those two modes OpenRs3
    ''' and OpenRs8 open on TempConn rather than Conn3 and Conn8, so that connection is left open.
    ''' </summary>
    Public Sub CloseRsConn()
        If RsOp1 = "Y" Then
            Rs1.Close()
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
        If RsOp4 = "Y" Then
            Rs4.Close()
            ' OpenRs4 gives Rs4 its own Conn4 in every mode, so the connection is closed
            ' unconditionally here.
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
    End Sub
    Public Sub OpenRs3()
        ' Both folders are reset from NewPiDir on every call, so later code that reads OPIDIR or
        ' OperDir sees the values set here.
        OPIDIR = NewPiDir & "OPERATE\PI-FILE\"
        OperDir = NewPiDir & "OPERATE\"
        TblName = "TABLE1"
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoPiFile()
            ' The database file is named after the current PINO, trimmed. For example, PINO "A12 "
            ' opens OPIDIR & "A12.MDB".
            Mdb3 = OPIDIR & Trim(PINO) & ".MDB;"
            Conn3 = New ADODB.Connection
            Rs3 = New ADODB.Recordset
            Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb3 & _
            "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            SqlString3 = "TABLE1"
            Rs3.Index = "ITMREC"
            Rs3.Open(SqlString3, Conn3, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp3 = "Y"
        Else
            TempMdb = OPIDIR & Trim(PINO) & ".MDB"
            TempsqlStr = "TABLE1"
            ' CheckDbConnecting is given TempMdb and TempsqlStr, and Rs3 is then opened on the
            ' TempConn it leaves behind.
            Call CheckDbConnecting()
            Rs3 = New ADODB.Recordset
            Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Rs3.Index = "ITMREC"
            Rs3.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            ' RsOp3 is set before the field-count check, so Rs3 stays marked open whichever branch
            ' follows.
            RsOp3 = "Y"
            ' When TABLE1 does not have exactly MPIZ fields, Rs3 is closed, AdoPiFile runs, the
            ' connection check runs again, and the table is reopened once. The count is not
            ' checked a second time.
            If Rs3.Fields.Count <> MPIZ Then
                Rs3.Close()
                AdoPiFile()
                Call CheckDbConnecting()
                Rs3 = New ADODB.Recordset
                Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                Rs3.Index = "ITMREC"
                Rs3.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp3 = "Y"
            End If
        End If
    End Sub
    Public Sub OpenRs4()
        ' Either PIQT or Para being "CMB" picks the ExpCmbInvDir folder. Otherwise the file comes
        ' from ExpInvDir.
        If PIQT = "CMB" Or Para = "CMB" Then
            TblName = "TABLE1"
            ' CC is "CMB" only while AdoInFile runs and is cleared right after, so later code
            ' never sees it set from here.
            CC = "CMB"
            AdoInFile()
            CC = ""
            ' PINO is not trimmed here, unlike in OpenRs3, so trailing spaces end up in the file
            ' name.
            Mdb4 = ExpCmbInvDir & PINO & ".MDB;"
        Else
            TblName = "TABLE1"
            AdoInFile()
            Mdb4 = ExpInvDir & PINO & ".MDB;"
        End If
        Conn4 = New ADODB.Connection
        Rs4 = New ADODB.Recordset
        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & _
        "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Rs4.Index = "PINOSRCN"
        SqlString4 = "TABLE1"
        Rs4.Open(SqlString4, Conn4, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp4 = "Y"
    End Sub
    Public Sub OpenRs8()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoFaList()
            Conn8 = New ADODB.Connection
            Rs8 = New ADODB.Recordset
            Mdb8 = OFctyDir & "FCTYLIST.MDB;"
            SqlString8 = "FCTYLIST"
            Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & _
            " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Rs8.Index = "CODE"
            Rs8.Open(SqlString8, Conn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp8 = "Y"
        Else
            ' In LOCAL and AZURE modes the form caption is set to "OPEN 8" while the factory list
            ' opens.
            Me.Text = "OPEN 8"
            TempMdb = OFctyDir & "FCTYLIST.MDB"
            TempsqlStr = "FCTYLIST"
            Call CheckDbConnecting()
            Rs8 = New ADODB.Recordset
            Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Rs8.Index = "CODE"
            Rs8.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp8 = "Y"
        End If
    End Sub
    Public Sub OpenRs9()
        AdoOdrFlow()
        Mdb9 = AcntDir & "ODRFLOW.MDB;"
        Conn9 = New ADODB.Connection
        Rs9 = New ADODB.Recordset
        Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & _
        "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Rows are seekable by the PINUMBERPKNO index on ODRFLOW's TABLE1.
        Rs9.Index = "PINUMBERPKNO"
        SqlString9 = "TABLE1"
        Rs9.Open(SqlString9, Conn9, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp9 = "Y"
    End Sub
    Public Sub CacS1()
        ' Requery reloads FCTYLIST so the seek sees the current rows. The index is set again
        ' because a requery may not keep it.
        Rs8.Requery()
        Rs8.Index = "CODE"
        ' adSeekFirstEQ moves to the first row whose CODE equals ACFA. With no match, EOF is True
        ' and MSINM becomes "".
        Rs8.Seek(ACFA, ADODB.SeekEnum.adSeekFirstEQ)
        If Rs8.EOF = False Then
            MSINM = Rs8.Fields("SNME").Value
        Else
            MSINM = ""
        End If
        ' Rs6 is searched on its own CODE index with the same ACFA key, so both lookups describe
        ' the same code.
        Rs6.Requery()
        Rs6.Index = "CODE"
        Rs6.Seek(ACFA, ADODB.SeekEnum.adSeekFirstEQ)
        If Rs6.EOF = False Then
            ' Each numeric column falls back to 0 when it is DBNull, so callers can do arithmetic
            ' on the M… fields without null checks.
            If IsDBNull(Rs6.Fields("ADVAMT").Value) = False Then
                MADV = Rs6.Fields("ADVAMT").Value
            Else
                MADV = 0
            End If
            If IsDBNull(Rs6.Fields("ADVREST").Value) = False Then
                MADR = Rs6.Fields("ADVREST").Value
            Else
                MADR = 0
            End If
            If IsDBNull(Rs6.Fields("ADVUSED").Value) = False Then
                MADU = Rs6.Fields("ADVUSED").Value
            Else
                MADU = 0
            End If
            If IsDBNull(Rs6.Fields("ODRAMT").Value) = False Then
                MODAM = Rs6.Fields("ODRAMT").Value
            Else
                MODAM = 0
            End If
            If IsDBNull(Rs6.Fields("NETAMT").Value) = False Then
                MODNE = Rs6.Fields("NETAMT").Value
            Else
                MODNE = 0
            End If
            If IsDBNull(Rs6.Fields("DSCNT").Value) = False Then
                MODNT = Rs6.Fields("DSCNT").Value
            Else
                MODNT = 0
            End If
            If IsDBNull(Rs6.Fields("DSCNTAMT").Value) = False Then
                MODDA = Rs6.Fields("DSCNTAMT").Value
            Else
                MODDA = 0
            End If
            ' A null or zero UNPCNT gives UNIP 100. For example, UNPCNT 85 gives 85, and 0 or
            ' DBNull gives 100.
            If IsDBNull(Rs6.Fields("UNPCNT").Value) = False AndAlso Rs6.Fields("UNPCNT").Value <> 0 Then
                UNIP = Rs6.Fields("UNPCNT").Value
                If UNIP = 0 Then
                    UNIP = 100
                End If
            Else
                UNIP = 100
            End If
            ' An order number that is null or only spaces becomes "". Otherwise the raw value is
            ' kept, untrimmed.
            If IsDBNull(Rs6.Fields("ODRNBR").Value) = False AndAlso Trim(Rs6.Fields("ODRNBR").Value) <> "" Then
                MODNB = Rs6.Fields("ODRNBR").Value
            Else
                MODNB = ""
            End If
            ' A blank or null SNME in Rs6 is filled with the name just found in Rs8 (possibly "")
            ' and written back with Update under the optimistic lock.
            If IsDBNull(Rs6.Fields("SNME").Value) = True OrElse Trim(Rs6.Fields("SNME").Value) = "" Then
                Rs6.Fields("SNME").Value = MSINM
                Rs6.Update()
            End If
        Else
            ' When Rs6 has no row for ACFA, every amount is zeroed and MSINM is cleared even if
            ' Rs8 found a name. UNIP is not reset and keeps its value from the previous call.
            MADV = 0
            MADR = 0
            MADU = 0
            MODAM = 0
            MODNE = 0
            MODNT = 0
            MODDA = 0
            MSINM = ""
            MODNB = ""
        End If
    End Sub
End Class
