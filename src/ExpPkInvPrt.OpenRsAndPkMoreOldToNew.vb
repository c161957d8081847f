' Opens the ADO recordsets behind a packing-list and invoice printing form, and moves
' packing-batch records into a freshly built file. PkBthChoose first works out the packing batch
' for the current order by probing numbered packing-list files on disk. The OpenRs routines then
' open Jet databases (packing list, P/I, unit standard, invoice, per-order unit file) as
' server-side keyset tables read directly, mostly through a named index, and each sets its RsOp
' flag to Y. Outside the LOCAL and AZURE modes each routine builds its own connection; in those
' modes it opens on TempConn after CheckDbConnecting, and for the packing and P/I files it reopens
' once when the field count differs from MPKZ or MPIZ. PkMoreOldToNew rotates the PKMORE files,
' opens the new and old copies side by side and copies each old record whose key is missing from
' the new one.
Imports ADODB

Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form
    
    ''' <summary>
    ''' Batch number the search starts from; PkBthChoose always sets it to 1.
    ''' </summary>
    Dim OPKTRN As Integer
    ''' <summary>
    ''' Highest N for which batch files 1 to N all exist in OPKDIR, or 0 when the file for batch 1
    ''' is missing.
    ''' </summary>
    Dim NewPkTrn As Integer
    
    ''' <summary>
    ''' Picks the packing batch (PKTRN) for the current order and whether it is the order's first
    ''' packing list (PK1ST), or leaves the form when no packing list exists yet.
    ''' </summary>
    Sub PkBthChoose()
        ExpTableStru.TblName = ExpTableStru.PKNO
        ' Format with "##" drops leading zeros, so 1 becomes "1" and file names take the form
        ' 1PINO, 2PINO and so on.
        ExpTableStru.PKTRN = Format(1, "##")
        OPKTRN = ExpTableStru.PKTRN
        Dim Kx As Integer = 1
        ' Probes 1PINO.MDB, 2PINO.MDB and so on, stopping at the first number with no file; with
        ' files for 1 and 2 only, NewPkTrn ends at 2. A gap ends the search, so a file for 4 is
        ' not seen when 3 is missing.
        Do While Kx <> 0
            ExpTableStru.PKNO = Format(Kx, "##") & Trim(ExpTableStru.PINO)
            If Trim(Dir(ProSinMdl01.OPKDIR & ExpTableStru.PKNO & ".MDB")) <> "" Then
                NewPkTrn = Kx
                Kx = Kx + 1
            Else
                If Kx = 1 Then NewPkTrn = 0
                Kx = 0
            End If
        Loop
        ' OPKTRN is always 1 here, so this fires exactly when no batch-1 file exists; the user is
        ' told the order has no packing list yet, the form closes its recordsets and itself, and
        ' control passes to EXPALL with Cmd0Trn set to 2.
        If OPKTRN = 1 And NewPkTrn = 0 Then
            MsgBox("此份訂單尚未做過裝箱單 !!!!!!")
            Call CloseRsConn()
            Me.Close()
            ExpTableStru.Cmd0Trn = "2"
            EXPALL.Show()
            Exit Sub
        Else
            ' A single batch file marks the order's first packing list.
            If OPKTRN = 1 And NewPkTrn = 1 Then
                ExpTableStru.PK1ST = "Y"
            Else
                ExpTableStru.PK1ST = "N"
                ' Takes the larger of the two; since OPKTRN is 1 and NewPkTrn is at least 2 in
                ' this branch, PKTRN becomes the last existing batch, e.g. "3" when files 1 to 3
                ' exist.
                If NewPkTrn >= OPKTRN Then
                    ExpTableStru.PKTRN = Format(NewPkTrn, "##")
                Else
                    ExpTableStru.PKTRN = Format(OPKTRN, "##")
                End If
            End If
        End If
        
    End Sub
    
    ''' <summary>
    ''' Opens Rs1 on TABLE1 of the packing-list file named by PKNO, ordered by the PIODNB index; CMB
    ''' orders read from ExpCmbPkDir, others from OPKDIR.
    ''' </summary>
    Sub OpenRs1()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If ExpTableStru.PIQT = "CMB" Then
                ExpTableStru.TblName = "TABLE1"
                ' The trailing semicolon in Mdb1 ends the Data Source value, because the password
                ' key is appended straight after it in the connection string.
                Mdb1 = ExpCmbPkDir & ExpTableStru.PKNO & ".MDB;"
            Else
                ExpTableStru.TblName = "TABLE1"
                Call ExpTableStru.AdoPkFile()
                Mdb1 = OPKDIR & ExpTableStru.PKNO & ".MDB;"
            End If
            SqlString1 = "TABLE1"
            
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            ' With the Jet provider, setting Index and opening with adCmdTableDirect need a
            ' server-side cursor.
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs1.Index = "PIODNB"
            Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
        Else
            Me.Text = "開啟檔案 !!!  裝箱單 !!"
            If ExpTableStru.PIQT = "CMB" Then
                TempMdb = ExpCmbPkDir & ExpTableStru.PKNO & ".MDB"
                TempsqlStr = "TABLE1"
            Else
                TempMdb = OPKDIR & ExpTableStru.PKNO & ".MDB"
                TempsqlStr = "TABLE1"
            End If
            ' Rs1 opens on TempConn, so CheckDbConnecting has to run after TempMdb and TempsqlStr
            ' are set.
            Call CheckDbConnecting()
            Rs1 = New ADODB.Recordset
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs1.Index = "PIODNB"
            Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
            ' A field count other than MPKZ means the table layout is not the one the form
            ' expects; the recordset is closed, AdoPkFile runs and the table is reopened once,
            ' without checking the count again.
            If Rs1.Fields.Count <> MPKZ Then
                Rs1.Close()
                RsOp1 = "N"
                Call ExpTableStru.AdoPkFile()
                Call CheckDbConnecting()
                Rs1 = New ADODB.Recordset
                Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs1.Index = "PIODNB"
                Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
            End If
        End If
        
    End Sub
    
    ''' <summary>
    ''' Opens Rs3 on TABLE1 of the order's P/I file, OPIDIR plus the trimmed PINO, in table order
    ''' with no index.
    ''' </summary>
    Sub OpenRs3()
        ' OPIDIR and OperDir are rebuilt from NewPiDir on every call, so both branches below use
        ' the current base folder.
        OPIDIR = NewPiDir & "OPERATE\PI-FILE\"
        OperDir = NewPiDir & "OPERATE\"
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            ExpTableStru.TblName = "TABLE1"
            Call ExpTableStru.AdoPiFile()
            Mdb3 = OPIDIR & Trim(ExpTableStru.PINO) & ".MDB;"
            
            Conn3 = New ADODB.Connection
            Rs3 = New ADODB.Recordset
            Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb3 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            SqlString3 = "TABLE1"
            Rs3.Open(SqlString3, Conn3, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp3 = "Y"
        Else
            Me.Text = "開 P/I 擋 !!  " & ExpTableStru.PINO
            TempMdb = OPIDIR & Trim(ExpTableStru.PINO) & ".MDB"
            TempsqlStr = "TABLE1"
            Call CheckDbConnecting()
            Rs3 = New ADODB.Recordset
            Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs3.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp3 = "Y"
            ' Same layout check as in OpenRs1, compared against MPIZ and rebuilt through
            ' AdoPiFile.
            If Rs3.Fields.Count <> MPIZ Then
                Rs3.Close()
                RsOp3 = "N"
                Call ExpTableStru.AdoPiFile()
                Call CheckDbConnecting()
                Rs3 = New ADODB.Recordset
                Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs3.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp3 = "Y"
            End If
        End If
        
    End Sub
    
    ''' <summary>
    ''' Opens Rs6 on the shared unit standard table, UNITSTD.MDB under DistDir, keyed by the UNIT
    ''' index.
    ''' </summary>
    Sub OpenRs6()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            ' Outside LOCAL and AZURE the unit file routines run on every open; in those modes
            ' they run only when Dir finds no UNITSTD.MDB.
            Call UnitStdFile()
            Call UnitCheck()
            Mdb6 = DistDir & "UNITFILE\UNITSTD.MDB;"
            SqlString6 = "TABLE1"
            
            Conn6 = New ADODB.Connection
            Rs6 = New ADODB.Recordset
            Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs6.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs6.Index = "UNIT"
            Rs6.Open(SqlString6, Conn6, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp6 = "Y"
        Else
            TempMdb = DistDir & "UNITFILE\UNITSTD.MDB"
            TempsqlStr = "TABLE1"
            
            If Trim(Dir(TempMdb)) = "" Then
                Call UnitStdFile()
                Call UnitCheck()
            End If
            
            Call CheckDbConnecting()
            Rs6 = New ADODB.Recordset
            Rs6.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs6.Index = "UNIT"
            Rs6.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp6 = "Y"
        End If
        
    End Sub
    
    ''' <summary>
    ''' Chooses the invoice file for the order and print form, then opens Rs4 on its TABLE1 with the
    ''' PINOSRCN index; unlike the other routines it always builds its own Jet connection, whatever
    ''' GoVer is.
    ''' </summary>
    Sub OpenRs4()
        KillMdb = "Y"
        If ExpTableStru.PIQT = "CMB" Then
            ' The SASOPK and SASOINV print forms read from MoreInvDir and always call AdoInFile,
            ' with PkKind2 set to MORE only for that call.
            If ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "SASOINV" Then
                PkKind = "CMB"
                PkKind2 = "MORE"
                Call AdoInFile()
                PkKind2 = ""
                Mdb4 = MoreInvDir & ExpTableStru.PINO & ".MDB;"
            Else
                InvKind = "CMB"
                ExpTableStru.TblName = "TABLE1"
                ' Other print forms call AdoInFile only when FALST is Y; otherwise the existing
                ' file is opened as it is.
                If ExpTableStru.FALST = "Y" Then
                    Call AdoInFile()
                End If
                Mdb4 = ExpCmbInvDir & ExpTableStru.PINO & ".MDB;"
            End If
        Else
            If ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "SASOINV" Then
                InvKind2 = "MORE"
                Call AdoInFile()
                InvKind2 = ""
                Mdb4 = MoreInvDir & ExpTableStru.PINO & ".MDB;"
            Else
                ' STA, STB and STM cases use StTemInvDir, with InvKind2 set to ST only while
                ' AdoInFile runs.
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                    InvKind2 = "ST"
                    ExpTableStru.TblName = "TABLE1"
                    If ExpTableStru.FALST = "Y" Then
                        Call AdoInFile()
                    End If
                    InvKind2 = ""
                    Mdb4 = StTemInvDir & ExpTableStru.PINO & ".MDB;"
                Else
                    InvKind2 = ""
                    ExpTableStru.TblName = "TABLE1"
                    If ExpTableStru.FALST = "Y" Then
                        Call AdoInFile()
                    End If
                    InvKind2 = ""
                    ' RT cases prefix the batch number: with PKTRN "2" and PINO "A100" the file is
                    ' 2A100.MDB.
                    If CaseType = "RT" Then
                        Mdb4 = ExpInvDir & ExpTableStru.PKTRN & ExpTableStru.PINO & ".MDB;"
                    Else
                        Mdb4 = ExpInvDir & ExpTableStru.PINO & ".MDB;"
                    End If
                    
                End If
            End If
            
        End If
        
        Conn4 = New ADODB.Connection
        Rs4 = New ADODB.Recordset
        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs4.Index = "PINOSRCN"
        SqlString4 = "TABLE1"
        Rs4.Open(SqlString4, Conn4, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp4 = "Y"
        
    End Sub
    
    ''' <summary>
    ''' Rebuilds the per-order unit file under C:\TOPEXP\UNITFILE and opens Rs8 on it with the UNIT
    ''' index.
    ''' </summary>
    Sub OpenRs8()
        
        If Trim(Dir("C:\TOPEXP\UNITFILE", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\UNITFILE")
        End If
        
        ' Any earlier file for this order is deleted before PiPkInvUnitFile runs, so the table
        ' opened below is not one left from a previous run.
        If Trim(Dir("C:\TOPEXP\UNITFILE\" & ExpTableStru.PINO & ".MDB")) <> "" Then
            Kill("C:\TOPEXP\UNITFILE\" & ExpTableStru.PINO & ".MDB")
        End If
        
        Call PiPkInvUnitFile()
        
        SqlString8 = "TABLE1"
        Mdb8 = "C:\TOPEXP\UNITFILE\" & ExpTableStru.PINO & ".MDB;"
        Conn8 = New ADODB.Connection
        Rs8 = New ADODB.Recordset
        Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs8.Index = "UNIT"
        Rs8.Open(SqlString8, Conn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp8 = "Y"
        
    End Sub
    
    ''' <summary>
    ''' Moves PKMORE.MDB aside and copies its PIRECORD rows into the new PKMORE.MDB that PkMoreFile
    ''' builds, keeping two older generations on disk.
    ''' </summary>
    Sub PkMoreOldToNew()
        
        ' The order matters: OLD2 is deleted, OLD becomes OLD2, and only then does PKMORE become
        ' OLD, because RenameFile fails when the target name already exists.
        If Trim(Dir(ExpTableStru.PkDir & "PKMOREOLD2.MDB")) <> "" Then
            Kill(ExpTableStru.PkDir & "PKMOREOLD2.MDB")
        End If
        
        If Trim(Dir(ExpTableStru.PkDir & "PKMOREOLD.MDB")) <> "" Then
            My.Computer.FileSystem.RenameFile(ExpTableStru.PkDir & "PKMOREOLD.MDB", "PKMOREOLD2.MDB")
        End If
        
        If Trim(Dir(ExpTableStru.PkDir & "PKMORE.MDB")) <> "" Then
            My.Computer.FileSystem.RenameFile(ExpTableStru.PkDir & "PKMORE.MDB", "PKMOREOLD.MDB")
        End If
        
        Call PkMoreFile()
        
        Conn18 = New ADODB.Connection
        Rs18 = New ADODB.Recordset
        Mdb18 = ExpTableStru.PkDir & "PKMORE.MDB;"
        SqlString18 = "PIRECORD"
        Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb18 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs18.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs18.Index = "PINUMBER"
        Rs18.Open(SqlString18, Conn18, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp18 = "Y"
        
        Conn15 = New ADODB.Connection
        Rs15 = New ADODB.Recordset
        
        Mdb15 = ExpTableStru.PkDir & "PKMOREOLD.MDB;"
        SqlString15 = "PIRECORD"
        Conn15.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb15 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs15.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs15.Index = "PINUMBER"
        Rs15.Open(SqlString15, Conn15, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp15 = "Y"
        
        ' The count also feeds the progress title; with 120 records it runs from record 1 of 120
        ' up to 120 of 120.
        ExpTableStru.TfrTrec = Rs15.RecordCount
        ' With an empty old file only the copying is skipped; both files are closed either way.
        If ExpTableStru.TfrTrec > 0 Then
            ' The loop walks the old file in PINUMBER index order, starting from its first record.
            Rs15.Requery()
            Rs15.Index = "PINUMBER"
            Rs15.MoveFirst()
            ExpTableStru.NowTfrRec = 1
            Do While Rs15.EOF = False
                
                Me.Text = "共有  " & CStr(ExpTableStru.TfrTrec) & " 筆資料要轉, 目前轉到第 " & CStr(ExpTableStru.NowTfrRec) & " 筆 !!"
                ExpTableStru.NPINO = Trim(Rs15.Fields("PINUMBER").Value)
                ExpTableStru.PkBth = Trim(Rs15.Fields("BATCH").Value)
                Rs18.Requery()
                Rs18.Index = "PINUMBER"
                ' Seek on the PINUMBER index matches the pair PINUMBER and BATCH, and EOF
                ' afterwards means the new file has no such record yet. A pair already present,
                ' including a repeat within the old file, is left untouched, so only the first old
                ' row for each pair is copied.
                Rs18.Seek(New Object() {ExpTableStru.NPINO, ExpTableStru.PkBth}, SeekEnum.adSeekFirstEQ)
                If Rs18.EOF Then
                    If Rs18.EOF Then
                        Rs18.AddNew()
                        ' Every field gets a value before the first Update: type 202 (adVarWChar,
                        ' a text field) gets an empty string and every other type gets 0.
                        For As1 = 0 To Rs18.Fields.Count - 1
                            If Rs18.Fields(As1).Type = 202 Then
                                Rs18.Fields(As1).Value = ""
                            Else
                                Rs18.Fields(As1).Value = 0
                            End If
                        Next
                        
                        Rs18.Update()
                        ' The blank row is saved first; the call then runs with Rs15 still on the
                        ' source row and Rs18 on the new row, and a second Update saves what it
                        ' changed.
                        Call PIRCPIMOREPKMORECMBMOREOldFieldsToNewFields()
                        Rs18.Update()
                    End If
                    
                End If
                
                Rs15.MoveNext()
                ExpTableStru.NowTfrRec = ExpTableStru.NowTfrRec + 1
                
            Loop
        End If
        
        ' Closing sets RsOp15 and RsOp18 back to N, matching the Y set when they were opened.
        Rs15.Close()
        Rs15 = Nothing
        RsOp15 = "N"
        Conn15.Close()
        Conn15 = Nothing
        
        Rs18.Close()
        Rs18 = Nothing
        RsOp18 = "N"
        Conn18.Close()
        Conn18 = Nothing
        
        
    End Sub
    
    
End Class
