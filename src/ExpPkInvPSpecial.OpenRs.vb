' Opens the ADO recordsets that this packing-list and invoice form uses, each on a
' password-protected Jet 4.0 .MDB file. Each file path is built from shared ExpTableStru values
' such as PINO, PKNO, PIQT, PRTFORM and CaseType. OpenRs1, OpenRs3 and OpenRs6 open their own
' connection unless GoVer is "LOCAL" or "AZURE"; in that case they open on TempConn after
' CheckDbConnecting. Every opened recordset and connection is kept in shared variables, with its
' RsOpN flag set to "Y". PkBthChoose fills PKNO and PKTRN, which OpenRs1 and OpenRs4's "RT" path
' then read, so it has to run before them. PkMoreOldToNew rotates the PKMORE files and carries
' over old records that are missing from the new file.
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ExpTableStru
Imports PELNEREX.ExpBrarorexA
Imports PELNEREX.ExpOdrToHistory
Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set by OpenRs3 to NewPiDir &amp; "OPERATE\PI-FILE\" before any P/I file path is built from
    ''' it.
    ''' </summary>
    Dim OPIDIR As String
    ''' <summary>
    ''' PkBthChoose sets this to 1, which makes 1 the lowest packing-list number it will report.
    ''' </summary>
    Dim OPKTRN As Integer
    ''' <summary>
    ''' Counts the packing-list files that exist in an unbroken run starting at number 1; it is 0
    ''' when the file for number 1 is missing.
    ''' </summary>
    Dim NewPkTrn As Integer
    ''' <summary>
    ''' Record count of Rs1 and the current position in it, both set when OpenRs1 ends.
    ''' </summary>
    Dim Trec As Double
    Dim NowRec As Double
    Sub PkBthChoose()
        ExpTableStru.TblName = ExpTableStru.PKNO
        OPKTRN = 1
        Dim X As Integer : X = 1
' Probes OPKDIR for the files X & PINO & ".MDB" with X = 1, 2, 3 … and stops at the first one that
' is missing. Example: if "1P123.MDB" and "2P123.MDB" exist but "3P123.MDB" does not, NewPkTrn
' becomes 2. PKNO is then left holding "3P123", the first missing name.
Chk: If X <> 0 Then
            ExpTableStru.PKNO = Format(X, "##") & ExpTableStru.PINO
            If Trim(Dir(ProSinMdl01.OPKDIR & ExpTableStru.PKNO & ".MDB")) <> "" Then
                NewPkTrn = X : X = X + 1
                GoTo Chk
            Else
                ' When the very first probe fails, no packing list exists yet, so NewPkTrn must
                ' become 0. Clearing X ends the loop.
                If X = 1 Then NewPkTrn = 0
                X = 0
            End If
        End If
        ' With no packing list found, the user is told so, this form's recordsets are closed, the
        ' form closes and EXPALL is shown with Cmd0Trn "2".
        If OPKTRN = 1 And NewPkTrn = 0 Then
            MsgBox("此份訂單尚未做過裝箱單 !!!!!!")
            CloseRsConn()
            Me.Close()
            ExpTableStru.Cmd0Trn = "2"
            EXPALL.Show()
        Else
            ' PK1ST is "Y" only when exactly one packing-list file exists. Otherwise PKTRN takes
            ' the higher of the two counts; in the example above it becomes "2".
            If OPKTRN = 1 And NewPkTrn = 1 Then
                ExpTableStru.PK1ST = "Y"
            Else
                ExpTableStru.PK1ST = "N"
                If NewPkTrn >= OPKTRN Then
                    ExpTableStru.PKTRN = Format(NewPkTrn, "##")
                Else
                    ExpTableStru.PKTRN = Format(OPKTRN, "##")
                End If
            End If
        End If
    End Sub
    Sub OpenRs1()
        ' The ".MDB;" suffix on Mdb1 ends the Data Source part of the connection string that is
        ' built below. The PKNO file is read from MorePkDir for the SKINVSP/SKPKSP forms, from
        ' ExpCmbPkDir for other "CMB" orders, and otherwise from OPKDIR after AdoPkFile runs.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If ExpTableStru.PIQT = "CMB" Then
                If ExpTableStru.PRTFORM = "SKINVSP" Or ExpTableStru.PRTFORM = "SKPKSP" Then
                    ExpTableStru.TblName = "TABLE1" : Mdb1 = MorePkDir & ExpTableStru.PKNO & ".MDB;"
                Else
                    ExpTableStru.TblName = "TABLE1" : Mdb1 = ExpCmbPkDir & ExpTableStru.PKNO & ".MDB;"
                End If
            Else
                If ExpTableStru.PRTFORM = "SKINVSP" Or ExpTableStru.PRTFORM = "SKPKSP" Then
                    ExpTableStru.TblName = "TABLE1" : Mdb1 = MorePkDir & ExpTableStru.PKNO & ".MDB;"
                Else
                    ExpTableStru.TblName = "TABLE1" : DD = "" : Call ExpTableStru.AdoPkFile() : Mdb1 = OPKDIR & ExpTableStru.PKNO & ".MDB;"
                End If
            End If
            SqlString1 = "TABLE1" : Conn1 = New ADODB.ConnectionClass : Rs1 = New ADODB.RecordsetClass
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            ' The open arguments are server-side cursor (2), keyset (1), optimistic lock (3) and
            ' table-direct (512). Table-direct is what lets Index "PIODNB" be set and used for
            ' Seek.
            Rs1.CursorLocation = 2 : Rs1.Index = "PIODNB"
            Rs1.Open(SqlString1, Conn1, 1, 3, 512) : RsOp1 = "Y"
        Else
            ' These paths match the branch above but carry no trailing ";", because
            ' CheckDbConnecting is given TempMdb on its own.
            If ExpTableStru.PIQT = "CMB" Then
                If ExpTableStru.PRTFORM = "SKINVSP" Or ExpTableStru.PRTFORM = "SKPKSP" Then
                    TempsqlStr = "TABLE1" : TempMdb = MorePkDir & ExpTableStru.PKNO & ".MDB"
                Else
                    TempsqlStr = "TABLE1" : TempMdb = ExpCmbPkDir & ExpTableStru.PKNO & ".MDB"
                End If
            Else
                If ExpTableStru.PRTFORM = "SKINVSP" Or ExpTableStru.PRTFORM = "SKPKSP" Then
                    TempsqlStr = "TABLE1" : TempMdb = MorePkDir & ExpTableStru.PKNO & ".MDB"
                Else
                    TempsqlStr = "TABLE1" : TempMdb = OPKDIR & ExpTableStru.PKNO & ".MDB"
                End If
            End If
            Call CheckDbConnecting()
            Rs1 = New ADODB.RecordsetClass
            Rs1.CursorLocation = 2 : Rs1.Index = "PIODNB"
            Rs1.Open(TempsqlStr, TempConn, 1, 3, 512) : RsOp1 = "Y"
            ' If the table's field count differs from MPKZ, the recordset is closed, AdoPkFile is
            ' called and the table is opened again on a fresh connection check.
            If Rs1.Fields.Count <> MPKZ Then
                Rs1.Close() : RsOp1 = "N" : Call ExpTableStru.AdoPkFile()
                Call CheckDbConnecting()
                Rs1 = New ADODB.RecordsetClass
                Rs1.CursorLocation = 2 : Rs1.Index = "PIODNB"
                Rs1.Open(TempsqlStr, TempConn, 1, 3, 512) : RsOp1 = "Y"
            End If
        End If

        ' NowRec starts at 1 so that callers can step through Trec records.
        Trec = Rs1.RecordCount : NowRec = 1
    End Sub
    Sub OpenRs3()
        OPIDIR = NewPiDir & "OPERATE\PI-FILE\" : OperDir = NewPiDir & "OPERATE\"
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            ' The P/I file is found as OPIDIR plus the trimmed PINO. Rs3 sets no Index, so it is
            ' read in table order.
            TblName = "TABLE1" : Call AdoPiFile() : Mdb3 = OPIDIR & Trim(ExpTableStru.PINO) & ".MDB;"
            Conn3 = New ADODB.ConnectionClass : Rs3 = New ADODB.RecordsetClass
            Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb3 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs3.CursorLocation = 2
            SqlString3 = "TABLE1" : Rs3.Open(SqlString3, Conn3, 1, 3, 512) : RsOp3 = "Y"
        Else
            ' The title bar tells the user which P/I file is being opened.
            Me.Text = "開 P/I 擋 !!  " & ExpTableStru.PINO
            TempMdb = OPIDIR & Trim(ExpTableStru.PINO) & ".MDB" : TempsqlStr = "TABLE1" : Call CheckDbConnecting()
            Rs3 = New ADODB.RecordsetClass
            Rs3.CursorLocation = 2
            Rs3.Open(TempsqlStr, TempConn, 1, 3, 512) : RsOp3 = "Y"
            ' The field count is checked against MPIZ in the same way that OpenRs1 checks against
            ' MPKZ, with AdoPiFile called before the reopen.
            If Rs3.Fields.Count <> MPIZ Then
                Rs3.Close() : RsOp3 = "N" : Call AdoPiFile()
                Call CheckDbConnecting()
                Rs3 = New ADODB.RecordsetClass
                Rs3.CursorLocation = 2
                Rs3.Open(TempsqlStr, TempConn, 1, 3, 512) : RsOp3 = "Y"
            End If
        End If
    End Sub
    Sub OpenRs6()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            ' In this branch UnitStdFile and UnitCheck always run before UNITSTD.MDB is opened. In
            ' the other branch they run only when the file is missing.
            Call UnitStdFile() : Call UnitCheck() : Mdb6 = DistDir & "UNITFILE\UNITSTD.MDB;"
            SqlString6 = "TABLE1" : Conn6 = New ADODB.ConnectionClass : Rs6 = New ADODB.RecordsetClass
            Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs6.CursorLocation = 2 : Rs6.Index = "UNIT"
            Rs6.Open(SqlString6, Conn6, 1, 3, 512) : RsOp6 = "Y"
        Else
            TempMdb = DistDir & "UNITFILE\UNITSTD.MDB"
            TempsqlStr = "TABLE1"
            If Trim(Dir(TempMdb)) = "" Then Call UnitStdFile() : Call UnitCheck()
            Call CheckDbConnecting()
            Rs6 = New ADODB.RecordsetClass
            Rs6.CursorLocation = 2 : Rs6.Index = "UNIT"
            Rs6.Open(TempsqlStr, TempConn, 1, 3, 512) : RsOp6 = "Y"
        End If
    End Sub
    Sub OpenRs4()
        ' Opens Rs4 on the invoice file, always through its own connection whatever GoVer is.
        ExpTableStru.OPINO = ExpTableStru.PINO : KillMdb = "Y"
        If ExpTableStru.PIQT = "CMB" Then
            If ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "SKINVSP" Then
                ' For "CMB" orders, SKPKSP/SKINVSP use MoreInvDir and call AdoInFile with PkKind2
                ' set to "MORE" only for that call. Other forms call AdoInFile only when FALST is
                ' "Y".
                PkKind = "CMB" : PkKind2 = "MORE" : Call AdoInFile() : PkKind2 = ""
                Mdb4 = MoreInvDir & ExpTableStru.PINO & ".MDB;"
            Else
                InvKind = "CMB" : ExpTableStru.TblName = "TABLE1"
                If ExpTableStru.FALST = "Y" Then Call AdoInFile()
                Mdb4 = ExpCmbInvDir & ExpTableStru.PINO & ".MDB;"
            End If
        Else
            If ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "SKINVSP" Then
                InvKind2 = "MORE" : Call AdoInFile() : InvKind2 = ""
                Mdb4 = MoreInvDir & ExpTableStru.PINO & ".MDB;"
            Else
                ' CaseType STA, STB and STM read the file from StTemInvDir.
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                    InvKind2 = "ST" : ExpTableStru.TblName = "TABLE1"
                    If ExpTableStru.FALST = "Y" Then Call AdoInFile()
                    InvKind2 = "" : Mdb4 = StTemInvDir & ExpTableStru.PINO & ".MDB;"
                Else
                    InvKind2 = "" : ExpTableStru.TblName = "TABLE1"
                    If ExpTableStru.FALST = "Y" Then Call AdoInFile()
                    InvKind2 = ""
                    ' For "RT", the PKTRN from PkBthChoose is put in front of the file name; PKTRN
                    ' "2" with PINO "P123" gives "2P123.MDB".
                    If CaseType = "RT" Then
                        Mdb4 = ExpInvDir & ExpTableStru.PKTRN & ExpTableStru.PINO & ".MDB;"
                    Else
                        Mdb4 = ExpInvDir & ExpTableStru.PINO & ".MDB;"
                    End If
                End If
            End If
        End If
        Conn4 = New ADODB.ConnectionClass : Rs4 = New ADODB.RecordsetClass
        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs4.CursorLocation = 2 : Rs4.Index = "PINOSRCN"
        ' AA1 keeps the invoice record count for use elsewhere.
        SqlString4 = "TABLE1" : Rs4.Open(SqlString4, Conn4, 1, 3, 512) : RsOp4 = "Y" : AA1 = Rs4.RecordCount
    End Sub
    Sub OpenRs8()
        ' Creates the fixed unit folder if needed and deletes any earlier copy for this PI, so
        ' that PiPkInvUnitFile starts from a new file.
        If Trim(Dir("C:\JALMETRO\UNITFILE", vbDirectory)) = "" Then MkDir("C:\JALMETRO\UNITFILE")
        If Trim(Dir("C:\JALMETRO\UNITFILE\" & ExpTableStru.PINO & ".MDB")) <> "" Then Kill("C:\JALMETRO\UNITFILE\" & ExpTableStru.PINO & ".MDB")
        Call PiPkInvUnitFile()
        SqlString8 = "TABLE1"
        Mdb8 = "C:\JALMETRO\UNITFILE\" & ExpTableStru.PINO & ".MDB;" : Conn8 = New ADODB.ConnectionClass : Rs8 = New ADODB.RecordsetClass
        Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs8.CursorLocation = 2
        Rs8.Index = "UNIT"
        Rs8.Open(SqlString8, Conn8, 1, 3, 512) : RsOp8 = "Y"
    End Sub

    Sub PkMoreOldToNew()
        ' Rotates the files in order: delete OLD2, rename OLD to OLD2, then rename the current
        ' PKMORE to OLD. RenameFile takes only the new name, and the rename fails if the target
        ' already exists, which is why OLD2 is removed first.
        If Trim(Dir(PkDir & "PKMOREOLD2.MDB")) <> "" Then Kill(PkDir & "PKMOREOLD2.MDB")
        If Trim(Dir(PkDir & "PKMOREOLD.MDB")) <> "" Then My.Computer.FileSystem.RenameFile(PkDir & "PKMOREOLD.MDB", "PKMOREOLD2.MDB")
        If Trim(Dir(PkDir & "PKMORE.MDB")) <> "" Then My.Computer.FileSystem.RenameFile(PkDir & "PKMORE.MDB", "PKMOREOLD.MDB")
        ' After the rotation, PkMoreFile is called and PKMORE.MDB is then opened as Rs18. The
        ' previous data is read from PKMOREOLD.MDB through Rs15.
        Call PkMoreFile()
        Conn18 = New ADODB.ConnectionClass : Rs18 = New ADODB.RecordsetClass
        Mdb18 = PkDir & "PKMORE.MDB;" : SqlString18 = "PIRECORD"
        Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb18 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs18.CursorLocation = 2
        Rs18.Index = "PINUMBER"
        Rs18.Open(SqlString18, Conn18, 1, 3, 512) : RsOp18 = "Y"
        Conn15 = New ADODB.ConnectionClass : Rs15 = New ADODB.RecordsetClass
        Mdb15 = PkDir & "PKMOREOLD.MDB;" : SqlString15 = "PIRECORD"
        Conn15.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb15 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs15.CursorLocation = 2 : Rs15.Index = "PINUMBER"
        Rs15.Open(SqlString15, Conn15, 1, 3, 512) : RsOp15 = "Y"
        TfrTrec = Rs15.RecordCount
        If TfrTrec > 0 Then
            Rs15.Requery() : Rs15.Index = "PINUMBER" : Rs15.MoveFirst() : NowTfrRec = 1
            Do While Not Rs15.EOF
                Me.Text = "共有  " & TfrTrec & " 筆資料要轉, 目前轉到第 " & NowTfrRec & " 筆 !!"
                NPINO = Trim(Rs15!PINUMBER) : PkBth = Trim(Rs15!BATCH)
                ' Requery makes rows added earlier in this loop visible. Seek with option 1 finds
                ' the first row equal to the (PINUMBER, BATCH) key.
                Rs18.Requery() : Rs18.Index = "PINUMBER" : Rs18.Seek(New Object() {NPINO, PkBth}, 1)
                If Rs18.EOF Then
                    If Rs18.EOF Then
                        Rs18.AddNew()
                        ' Before the fields are copied, the new row is seeded with "" for
                        ' wide-string fields (type 202) and 0 for every other field.
                        For As1 As Integer = 0 To Rs18.Fields.Count - 1
                            If Rs18.Fields(As1).Type = 202 Then
                                Rs18.Fields(As1).Value = ""
                            Else
                                Rs18.Fields(As1).Value = 0
                            End If
                        Next
                        ' The first Update saves the seeded row.
                        ' PIRCPIMOREPKMORECMBMOREOldFieldsToNewFields then runs, and a second
                        ' Update saves its changes.
                        Rs18.Update() : Call PIRCPIMOREPKMORECMBMOREOldFieldsToNewFields() : Rs18.Update()
                    End If
                End If
                ' Only old records whose key is absent from the new file are added; rows that
                ' already exist are left as they are.
                Rs15.MoveNext() : NowTfrRec = NowTfrRec + 1
            Loop
            Rs15.Close() : Rs15 = Nothing : RsOp15 = "N" : Conn15.Close() : Conn15 = Nothing
            Rs18.Close() : Rs18 = Nothing : RsOp18 = "N" : Conn18.Close() : Conn18 = Nothing
        End If
    End Sub
End Class
