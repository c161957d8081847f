' Opens ADO recordsets over Jet .MDB files for packing lists, P/I files, unit standards, invoices
' and a per-P/I unit file, and keeps each connection and recordset in shared ProSinMdl01 fields
' with a matching RsOp flag set to "Y" once open. When GoVer is neither "LOCAL" nor "AZURE", each
' method opens its own Jet OLE DB connection with the PSWD password. Otherwise it sets
' ExpModule1.TempMdb and TempsqlStr and opens on the ExpModule1.TempConn left by
' CheckDbConnecting. On that path OpenRs1 and OpenRs3 compare the table's field count with MPKZ or
' MPIZ and, on a mismatch, rebuild through AdoPkFile or AdoPiFile and reopen. PkMoreOldToNew
' rotates the PKMORE files and appends PIRECORD rows that are missing from the new file.
Imports System.IO
Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by OpenRs3 to the PI-FILE folder under NewPiDir, then used to build the P/I database
    ''' path.
    ''' </summary>
    Dim OPIDIR As String
    ''' <summary>
    ''' Filled by OpenRs1: Trec takes the packing recordset's RecordCount and NowRec starts the
    ''' 1-based position at 1.
    ''' </summary>
    Dim Trec As Double, NowRec As Double
    ''' <summary>
    ''' Chooses the packing .MDB from PIQT and PRTFORM, then opens its TABLE1 on the PIODNB index.
    ''' The caller must have set PKNO and the directory fields first.
    ''' </summary>
    Public Sub OpenRs1()
        ' Any GoVer value other than "LOCAL" or "AZURE" takes this direct-connection path. Those
        ' two values take the TempConn path below.
        If ProSinMdl01.GoVer <> "LOCAL" And ProSinMdl01.GoVer <> "AZURE" Then
            If ExpTableStru.PIQT = "CMB" Then
                ' The SASOINV and SASOPK forms always read from MorePkDir, whether PIQT is "CMB"
                ' or not. Only the other forms split between ExpCmbPkDir and OPKDIR.
                If ExpTableStru.PRTFORM = "SASOINV" Or ExpTableStru.PRTFORM = "SASOPK" Then
                    ExpTableStru.TblName = "TABLE1"
                    ' The trailing ";" is needed because Mdb1 is joined directly to "Jet
                    ' OLEDB:Database Password=" in the connection string. For example, MorePkDir
                    ' "D:\PK\" and PKNO "A1" give "D:\PK\A1.MDB;".
                    ProSinMdl01.Mdb1 = ProSinMdl01.MorePkDir & ExpTableStru.PKNO & ".MDB;"
                Else
                    ExpTableStru.TblName = "TABLE1"
                    ProSinMdl01.Mdb1 = ProSinMdl01.ExpCmbPkDir & ExpTableStru.PKNO & ".MDB;"
                End If
            Else
                If ExpTableStru.PRTFORM = "SASOINV" Or ExpTableStru.PRTFORM = "SASOPK" Then
                    ExpTableStru.TblName = "TABLE1"
                    ProSinMdl01.Mdb1 = ProSinMdl01.MorePkDir & ExpTableStru.PKNO & ".MDB;"
                Else
                    ExpTableStru.TblName = "TABLE1"

                    ' DD is cleared, and AdoPkFile runs, only on this non-CMB, non-SASO direct
                    ' path before the OPKDIR file is opened.
                    ProSinMdl01.DD = ""
                    ExpTableStru.AdoPkFile()
                    ProSinMdl01.Mdb1 = ProSinMdl01.OPKDIR & ExpTableStru.PKNO & ".MDB;"
                End If
            End If

            ProSinMdl01.SqlString1 = "TABLE1"
            ProSinMdl01.Conn1 = New ADODB.ConnectionClass
            ProSinMdl01.Rs1 = New ADODB.RecordsetClass
            ProSinMdl01.Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb1 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")


            ' In ADO, Index and Seek work only with a server-side cursor and adCmdTableDirect, so
            ' the location and Index are set before Open.
            ProSinMdl01.Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ProSinMdl01.Rs1.Index = "PIODNB"
            ProSinMdl01.Rs1.Open(ProSinMdl01.SqlString1, ProSinMdl01.Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)

            ' RsOp1 = "Y" records that Rs1 is open. The reopen branch below sets it to "N" while
            ' the recordset is closed.
            ProSinMdl01.RsOp1 = "Y"

        Else
            If ExpTableStru.PIQT = "CMB" Then
                If ExpTableStru.PRTFORM = "SASOINV" Or ExpTableStru.PRTFORM = "SASOPK" Then
                    ExpModule1.TempsqlStr = "TABLE1"
                    ' TempMdb carries no trailing ";" because it is not joined into a connection
                    ' string here.
                    ExpModule1.TempMdb = ProSinMdl01.MorePkDir & ExpTableStru.PKNO & ".MDB"
                Else
                    ExpModule1.TempsqlStr = "TABLE1"

                    ExpModule1.TempMdb = ProSinMdl01.ExpCmbPkDir & ExpTableStru.PKNO & ".MDB"
                End If
            Else
                If ExpTableStru.PRTFORM = "SASOINV" Or ExpTableStru.PRTFORM = "SASOPK" Then
                    ExpModule1.TempsqlStr = "TABLE1"
                    ExpModule1.TempMdb = ProSinMdl01.MorePkDir & ExpTableStru.PKNO & ".MDB"
                Else
                    ExpModule1.TempsqlStr = "TABLE1"

                    ExpModule1.TempMdb = ProSinMdl01.OPKDIR & ExpTableStru.PKNO & ".MDB"

                End If
            End If
            ' Must run after TempMdb and TempsqlStr are set, because the Open below uses
            ' ExpModule1.TempConn.
            ExpModule1.CheckDbConnecting()

            ProSinMdl01.Rs1 = New ADODB.RecordsetClass
            ProSinMdl01.Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ProSinMdl01.Rs1.Index = "PIODNB"
            ProSinMdl01.Rs1.Open(ExpModule1.TempsqlStr, ExpModule1.TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            ProSinMdl01.RsOp1 = "Y"
            ' A table whose column count differs from MPKZ is closed, AdoPkFile is called, the
            ' connection is refreshed and TABLE1 is reopened. With MPKZ 40 and a 38-column table,
            ' the second open runs, and its count is not checked again.
            If ProSinMdl01.Rs1.Fields.Count <> ProSinMdl01.MPKZ Then
                ProSinMdl01.Rs1.Close()
                ProSinMdl01.RsOp1 = "N"
                ExpTableStru.AdoPkFile()
                ExpModule1.CheckDbConnecting()

                ProSinMdl01.Rs1 = New ADODB.RecordsetClass
                ProSinMdl01.Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                ProSinMdl01.Rs1.Index = "PIODNB"
                ProSinMdl01.Rs1.Open(ExpModule1.TempsqlStr, ExpModule1.TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                ProSinMdl01.RsOp1 = "Y"
            End If
        End If
        ' A keyset cursor reports the real row count, so Trec holds the total number of packing
        ' rows.
        Trec = ProSinMdl01.Rs1.RecordCount
        NowRec = 1
    End Sub
    ''' <summary>
    ''' Opens the P/I database named by PINO under OPIDIR. Unlike OpenRs1, it sets no Index on Rs3.
    ''' </summary>
    Public Sub OpenRs3()
        ' OPIDIR and OperDir are rebuilt from NewPiDir on every call, so a change to NewPiDir
        ' takes effect on the next open.
        OPIDIR = NewPiDir & "OPERATE\PI-FILE\"
        ProSinMdl01.OperDir = NewPiDir & "OPERATE\"
        If ProSinMdl01.GoVer <> "LOCAL" And ProSinMdl01.GoVer <> "AZURE" Then
            ExpTableStru.TblName = "TABLE1"
            ' On the direct path, AdoPiFile always runs before the open. The other path calls it
            ' only after a field-count mismatch.
            ExpTableStru.AdoPiFile()
            ' PINO is trimmed so that padding does not end up in the file name.
            ProSinMdl01.Mdb3 = OPIDIR & Trim(ExpTableStru.PINO) & ".MDB;"
            ProSinMdl01.Conn3 = New ADODB.ConnectionClass
            ProSinMdl01.Rs3 = New ADODB.RecordsetClass
            ProSinMdl01.Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb3 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
            ProSinMdl01.Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ProSinMdl01.SqlString3 = "TABLE1"
            ProSinMdl01.Rs3.Open(ProSinMdl01.SqlString3, ProSinMdl01.Conn3, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            ProSinMdl01.RsOp3 = "Y"
        Else
            ' Shows the P/I number in the form caption while the file is opened.
            Me.Text = "開 P/I 擋 !!  " & ExpTableStru.PINO
            ExpModule1.TempMdb = OPIDIR & Trim(ExpTableStru.PINO) & ".MDB"
            ExpModule1.TempsqlStr = "TABLE1"
            ExpModule1.CheckDbConnecting()
            ProSinMdl01.Rs3 = New ADODB.RecordsetClass
            ProSinMdl01.Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ProSinMdl01.Rs3.Open(ExpModule1.TempsqlStr, ExpModule1.TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            ProSinMdl01.RsOp3 = "Y"
            ' Same repair as in OpenRs1, but checked against MPIZ: close, set RsOp3 to "N", run
            ' AdoPiFile, reconnect and reopen once.
            If ProSinMdl01.Rs3.Fields.Count <> ProSinMdl01.MPIZ Then
                ProSinMdl01.Rs3.Close()
                ProSinMdl01.RsOp3 = "N"
                ExpTableStru.AdoPiFile()
                ExpModule1.CheckDbConnecting()
                ProSinMdl01.Rs3 = New ADODB.RecordsetClass
                ProSinMdl01.Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                ProSinMdl01.Rs3.Open(ExpModule1.TempsqlStr, ExpModule1.TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                ProSinMdl01.RsOp3 = "Y"

            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens the shared UNITSTD.MDB on the UNIT index.
    ''' </summary>
    Public Sub OpenRs6()
        If ProSinMdl01.GoVer <> "LOCAL" And ProSinMdl01.GoVer <> "AZURE" Then
            ' The direct path always runs UnitStdFile and UnitCheck before opening. The TempConn
            ' path runs them only when the file is absent.
            ProSinMdl01.UnitStdFile()
            ProSinMdl01.UnitCheck()
            ProSinMdl01.Mdb6 = ProSinMdl01.DistDir & "UNITFILE\UNITSTD.MDB;"
            ProSinMdl01.SqlString6 = "TABLE1"
            ProSinMdl01.Conn6 = New ADODB.ConnectionClass
            ProSinMdl01.Rs6 = New ADODB.RecordsetClass
            ProSinMdl01.Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb6 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
            ProSinMdl01.Rs6.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ProSinMdl01.Rs6.Index = "UNIT"
            ProSinMdl01.Rs6.Open(ProSinMdl01.SqlString6, ProSinMdl01.Conn6, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            ProSinMdl01.RsOp6 = "Y"
        Else
            ExpModule1.TempMdb = ProSinMdl01.DistDir & "UNITFILE\UNITSTD.MDB"
            ExpModule1.TempsqlStr = "TABLE1"
            ' Dir returns an empty string when no file matches, so this branch handles a missing
            ' UNITSTD.MDB.
            If Trim(Dir(ExpModule1.TempMdb)) = "" Then
                ProSinMdl01.UnitStdFile()
                ProSinMdl01.UnitCheck()
            End If
            ExpModule1.CheckDbConnecting()
            ProSinMdl01.Rs6 = New ADODB.RecordsetClass
            ProSinMdl01.Rs6.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ProSinMdl01.Rs6.Index = "UNIT"
            ProSinMdl01.Rs6.Open(ExpModule1.TempsqlStr, ExpModule1.TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            ProSinMdl01.RsOp6 = "Y"

        End If

    End Sub
    ''' <summary>
    ''' Picks the invoice database from PIQT, PRTFORM, CaseType and FALST, may run AdoInFile first,
    ''' then always opens it through a direct Jet connection whatever GoVer holds.
    ''' </summary>
    Public Sub OpenRs4()
        ' OPINO and KillMdb are set before any AdoInFile call, so that call sees the current P/I
        ' and the "Y" flag.
        ExpTableStru.OPINO = ExpTableStru.PINO
        ExpOdrToHistory.KillMdb = "Y"
        If ExpTableStru.PIQT = "CMB" Then
            If ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "SASOINV" Then
                ' PkKind2 is reset to "" after AdoInFile, but PkKind keeps "CMB" after this method
                ' returns. The same holds for InvKind in the next branch.
                ExpModule1.PkKind = "CMB"
                ExpModule1.PkKind2 = "MORE"
                ExpOdrToHistory.AdoInFile()
                ExpModule1.PkKind2 = ""

                ProSinMdl01.Mdb4 = ProSinMdl01.MoreInvDir & ExpTableStru.PINO & ".MDB;"
            Else
                ExpModule1.InvKind = "CMB"
                ExpTableStru.TblName = "TABLE1"
                ' When FALST is not "Y", AdoInFile is skipped and the existing file at
                ' ExpCmbInvDir is opened as is.
                If ExpTableStru.FALST = "Y" Then
                    ExpOdrToHistory.AdoInFile()
                End If

                ProSinMdl01.Mdb4 = ProSinMdl01.ExpCmbInvDir & ExpTableStru.PINO & ".MDB;"
            End If
        Else
            If ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "SASOINV" Then
                ExpModule1.InvKind2 = "MORE"
                ExpOdrToHistory.AdoInFile()
                ExpModule1.InvKind2 = ""
                ProSinMdl01.Mdb4 = ProSinMdl01.MoreInvDir & ExpTableStru.PINO & ".MDB;"
            Else
                ' CaseType STA, STB or STM sends the invoice to StTemInvDir, with InvKind2 set to
                ' "ST" only for the duration of AdoInFile.
                If ProSinMdl01.CaseType = "STA" Or ProSinMdl01.CaseType = "STB" Or ProSinMdl01.CaseType = "STM" Then
                    ExpModule1.InvKind2 = "ST"
                    ExpTableStru.TblName = "TABLE1"
                    If ExpTableStru.FALST = "Y" Then
                        ExpOdrToHistory.AdoInFile()
                    End If
                    ExpModule1.InvKind2 = ""

                    ProSinMdl01.Mdb4 = ProSinMdl01.StTemInvDir & ExpTableStru.PINO & ".MDB;"
                Else
                    ExpModule1.InvKind2 = ""
                    ExpTableStru.TblName = "TABLE1"
                    If ExpTableStru.FALST = "Y" Then
                        ExpOdrToHistory.AdoInFile()
                    End If
                    ExpModule1.InvKind2 = ""
                    ' For an "RT" case, PKTRN is placed in front of the P/I number. For example,
                    ' PKTRN "T" and PINO "P01" give ExpInvDir & "TP01.MDB;".
                    If ProSinMdl01.CaseType = "RT" Then
                        ProSinMdl01.Mdb4 = ProSinMdl01.ExpInvDir & ExpTableStru.PKTRN & ExpTableStru.PINO & ".MDB;"
                    Else
                        ProSinMdl01.Mdb4 = ProSinMdl01.ExpInvDir & ExpTableStru.PINO & ".MDB;"
                    End If

                End If
            End If
        End If
        ProSinMdl01.Conn4 = New ADODB.ConnectionClass
        ProSinMdl01.Rs4 = New ADODB.RecordsetClass
        ProSinMdl01.Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb4 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' Table-direct open on the PINOSRCN index so that callers can Seek Rs4.
        ProSinMdl01.Rs4.Index = "PINOSRCN"
        ProSinMdl01.SqlString4 = "TABLE1"
        ProSinMdl01.Rs4.Open(ProSinMdl01.SqlString4, ProSinMdl01.Conn4, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ProSinMdl01.RsOp4 = "Y"
        ' AA1 receives the invoice row count from the keyset cursor.
        ProSinMdl01.AA1 = ProSinMdl01.Rs4.RecordCount
    End Sub
    ''' <summary>
    ''' Removes any existing unit file for PINO under C:\TOPEXP\UNITFILE, calls PiPkInvUnitFile, and
    ''' then opens that path on the UNIT index.
    ''' </summary>
    Public Sub OpenRs8()
        ' MkDir is called only when the folder is missing, so a repeat call does not fail on an
        ' existing directory.
        If Trim(Dir("C:\TOPEXP\UNITFILE", FileAttribute.Directory)) = "" Then MkDir("C:\TOPEXP\UNITFILE")
        If Trim(Dir("C:\TOPEXP\UNITFILE\" & ExpTableStru.PINO & ".MDB")) <> "" Then
            Kill("C:\TOPEXP\UNITFILE\" & ExpTableStru.PINO & ".MDB")
        End If

        ProSinMdl01.PiPkInvUnitFile()
        ProSinMdl01.SqlString8 = "TABLE1"
        ProSinMdl01.Mdb8 = "C:\TOPEXP\UNITFILE\" & ExpTableStru.PINO & ".MDB;"
        ProSinMdl01.Conn8 = New ADODB.ConnectionClass
        ProSinMdl01.Rs8 = New ADODB.RecordsetClass
        ProSinMdl01.Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb8 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ProSinMdl01.Rs8.Index = "UNIT"
        ProSinMdl01.Rs8.Open(ProSinMdl01.SqlString8, ProSinMdl01.Conn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ProSinMdl01.RsOp8 = "Y"
    End Sub
    ''' <summary>
    ''' Rotates the PKMORE files, creates a fresh PKMORE.MDB, and copies each PIRECORD row from the
    ''' old file whose PINUMBER and BATCH key is not yet in the new one.
    ''' </summary>
    Public Sub PkMoreOldToNew()
        ' The order matters: PKMOREOLD2 is deleted first, then OLD becomes OLD2, then PKMORE
        ' becomes OLD. RenameFile throws if the target name already exists, so each name is freed
        ' before it is reused.
        If Trim(Dir(ExpTableStru.PkDir & "PKMOREOLD2.MDB")) <> "" Then
            Kill(ExpTableStru.PkDir & "PKMOREOLD2.MDB")
        End If
        If Trim(Dir(ExpTableStru.PkDir & "PKMOREOLD.MDB")) <> "" Then
            My.Computer.FileSystem.RenameFile(ExpTableStru.PkDir & "PKMOREOLD.MDB", "PKMOREOLD2.MDB")
        End If
        If Trim(Dir(ExpTableStru.PkDir & "PKMORE.MDB")) <> "" Then
            My.Computer.FileSystem.RenameFile(ExpTableStru.PkDir & "PKMORE.MDB", "PKMOREOLD.MDB")
        End If
        ' Runs after PKMORE.MDB has been renamed away, so the file opened as Rs18 below is the one
        ' produced by this call.
        ExpBrarorexA.PkMoreFile()


        ProSinMdl01.Conn18 = New ADODB.ConnectionClass
        ProSinMdl01.Rs18 = New ADODB.RecordsetClass
        ProSinMdl01.Mdb18 = ExpTableStru.PkDir & "PKMORE.MDB;"
        ProSinMdl01.SqlString18 = "PIRECORD"
        ProSinMdl01.Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb18 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs18.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ProSinMdl01.Rs18.Index = "PINUMBER"
        ProSinMdl01.Rs18.Open(ProSinMdl01.SqlString18, ProSinMdl01.Conn18, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ProSinMdl01.RsOp18 = "Y"

        ' Rs15 reads the previous generation, PKMOREOLD.MDB, which is the source of the copy.
        ProSinMdl01.Conn15 = New ADODB.ConnectionClass
        ProSinMdl01.Rs15 = New ADODB.RecordsetClass
        ProSinMdl01.Mdb15 = ExpTableStru.PkDir & "PKMOREOLD.MDB;"
        ProSinMdl01.SqlString15 = "PIRECORD"
        ProSinMdl01.Conn15.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb15 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs15.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ProSinMdl01.Rs15.Index = "PINUMBER"
        ProSinMdl01.Rs15.Open(ProSinMdl01.SqlString15, ProSinMdl01.Conn15, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ProSinMdl01.RsOp15 = "Y"

        ExpTableStru.TfrTrec = ProSinMdl01.Rs15.RecordCount
        ' When the old table has no rows, the loop is skipped; both recordsets are closed either way.
        If ExpTableStru.TfrTrec > 0 Then
            ' Requery refreshes Rs15, and its Index is applied again before MoveFirst starts the
            ' scan.
            ProSinMdl01.Rs15.Requery()
            ProSinMdl01.Rs15.Index = "PINUMBER"
            ProSinMdl01.Rs15.MoveFirst()
            ExpTableStru.NowTfrRec = 1
            Do While Not ProSinMdl01.Rs15.EOF
                ' Progress caption showing the total row count and the row now being copied.
                Me.Text = "共有  " & ExpTableStru.TfrTrec & " 筆資料要轉, 目前轉到第 " & ExpTableStru.NowTfrRec & " 筆 !!"
                ExpTableStru.NPINO = Trim(ProSinMdl01.Rs15.Fields("PINUMBER").Value)
                ExpTableStru.PkBth = Trim(ProSinMdl01.Rs15.Fields("BATCH").Value)
                ' Rs18 is requeried and its Index reapplied before each Seek.
                ProSinMdl01.Rs18.Requery()
                ProSinMdl01.Rs18.Index = "PINUMBER"
                ' Seek on the two-part PINUMBER index with (PINUMBER, BATCH). adSeekFirstEQ leaves
                ' Rs18 at EOF when no row matches. For example, old row ("P1","2") absent from the
                ' new file leads to an append.
                ProSinMdl01.Rs18.Seek(New Object() {ExpTableStru.NPINO, ExpTableStru.PkBth}, ADODB.SeekEnum.adSeekFirstEQ)
                If ProSinMdl01.Rs18.EOF Then
                    If ProSinMdl01.Rs18.EOF = True Then
                        ProSinMdl01.Rs18.AddNew()
                        ' Every column of the new row is initialised: adVarWChar columns to "" and
                        ' all other types to 0. The blank row is saved before the field-copy
                        ' routine fills it, and Update then saves it again.
                        For WW1 As Integer = 0 To ProSinMdl01.Rs18.Fields.Count - 1
                            If ProSinMdl01.Rs18.Fields(WW1).Type = ADODB.DataTypeEnum.adVarWChar Then
                                ProSinMdl01.Rs18.Fields(WW1).Value = ""
                            Else
                                ProSinMdl01.Rs18.Fields(WW1).Value = 0
                            End If
                        Next
                        ProSinMdl01.Rs18.Update()
                        ExpBrarorexA.PIRCPIMOREPKMORECMBMOREOldFieldsToNewFields()
                        ProSinMdl01.Rs18.Update()

                    End If
                End If

                ' The counter moves with the cursor, so NowTfrRec stays equal to the 1-based
                ' position shown in the caption.
                ProSinMdl01.Rs15.MoveNext()
                ExpTableStru.NowTfrRec = ExpTableStru.NowTfrRec + 1
            Loop
        End If
        ' Each recordset is closed before its connection, and both RsOp flags go to "N", so later
        ' checks of those flags see the file as closed.
        ProSinMdl01.Rs15.Close()
        ProSinMdl01.Rs15 = Nothing
        ProSinMdl01.RsOp15 = "N"
        ProSinMdl01.Conn15.Close()
        ProSinMdl01.Conn15 = Nothing
        ProSinMdl01.Rs18.Close()
        ProSinMdl01.Rs18 = Nothing
        ProSinMdl01.RsOp18 = "N"
        ProSinMdl01.Conn18.Close()
        ProSinMdl01.Conn18 = Nothing
    End Sub

End Class
