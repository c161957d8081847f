' Opens the Jet database file behind the current document and loads its rows into the shared
' client-side recordset RS1 for the form's grid. PARA and PIQT choose the folder, the file name
' (PINO or PKNO), the column list and the sort order. Most branches first check the .MDB with Dir.
' On a missing file or an empty TABLE1 they show a message, close what they opened along with the
' header recordset (RS2/CONN2 or RS7/CONN7), and call FormReNew. Both SASOMARK branches also walk
' every packing row and fill UPBRANCH and QUP from the matching item in a department PI file,
' opened through Conn15/Rs15.
Imports ADODB
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Expects PARA, PIQT, PSWD, the directory fields and PINO/PKNO to be set before the call. The
    ''' CMB SASOMARK branch instead builds PINO/PKNO from the current RS7 row.
    ''' </summary>
    Sub CallFile()

        ' Each PIQT value has its own independent If block rather than an ElseIf chain, so every
        ' test is evaluated in turn.
        If PARA = "NOCMB" Then
            If PIQT = "DOCA" Then
                ' This branch has no Dir existence check. AdoPiFile runs first. On an empty table
                ' it closes only CONN1/RS1 and calls PiQtRcdShow, leaving RS2 untouched and
                ' skipping FormReNew.
                AdoPiFile()
                ' MDB1 keeps a trailing semicolon so it can be concatenated straight into the
                ' connection string. For example, OPIDIR "D:\PI\" and PINO "A1" give "Data
                ' Source=D:\PI\A1.MDB;Jet OLEDB:Database Password=...".
                MDB1 = OPIDIR & PINO & ".MDB;"
                CONN1 = New ADODB.Connection
                RS1 = New ADODB.Recordset
                CONN1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MDB1 & "Jet OLEDB:Database Password=" & PSWD & ";")
                RS1.CursorType = CursorTypeEnum.adOpenDynamic
                RS1.LockType = LockTypeEnum.adLockOptimistic
                ' A client-side cursor makes RecordCount return the real row count instead of -1,
                ' and the empty-table test below depends on that.
                RS1.CursorLocation = CursorLocationEnum.adUseClient
                RS1.ActiveConnection = CONN1
                RS1.Source = "SELECT ITMREC,CSREC,NBR,CODENBR,CBCNBR,PINBR,FCTYNBR,OURNBR,BRAND,MODELA,MODELB,YEA,QTY,UNIT,OUP,PICST,FCTY,CST,MEA,QNTY,PACK,NW,GW,DES1,DES2,DES3,DES4,DES5,DES6,DES7,DES8,DES9,DES10,DESP1,DESP2,DESP3,DESP4,DESP5,DESP6,DESP7,DESP8,DESP9,DESP10,ORCN,OTL1,OTL2,UPUDR,UPCBC,UPINV,DESE1,DESE2,DESE3,DESE4,DESE5,DESE6,DESE7,DESE8,DESE9,DESE10,DESC1,DESC2,DESC3,DESC4,DESC5,DESC6,DESC7,DESC8,DESC9,DESC10,BRCN,BTL1,BTL2,TSHQTY,PSHQTY,TARQTY,PARQTY,CODEMDL,CUNIT,UP,OPICST,PPINO,CRUSD,INREC,OTQTY,PINO FROM TABLE1 ORDER BY ITMREC,NBR,OURNBR"
                RS1.Open()
                ' Zero rows means TABLE1 exists but holds nothing for this document.
                If RS1.RecordCount = 0 Then
                    MsgBox("此張 P/I 沒有任何一筆資料 !!!!!!")
                    RS1.Close()
                    CONN1.Close()
                    PiQtRcdShow()
                Else
                    ' SeeCol is 46 for the PI and invoice column sets and 22 for the packing
                    ' column sets.
                    SeeCol = 46
                End If
            End If
            If PIQT = "PKGA" Then     'PACKING LIST
                ' Dir returns an empty string when no file matches, so a blank result means
                ' PKNO.MDB is absent from OPKDIR.
                If Trim(Dir(OPKDIR & PKNO & ".MDB")) = "" Then
                    MsgBox("目前 PACKING LIST 的目錄中沒有 " & PKNO & " 這張 PACKING !!!")
                    ' On failure, the header recordset is closed and RsOp2 is set to "N" before
                    ' FormReNew, so the form is reset with no open header.
                    RS2.Close()
                    CONN2.Close()
                    RsOp2 = "N"
                    FormReNew()
                Else
                    MDB1 = OPKDIR & PKNO & ".MDB;"
                    CONN1 = New ADODB.Connection
                    RS1 = New ADODB.Recordset
                    CONN1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MDB1 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    RS1.CursorType = CursorTypeEnum.adOpenDynamic
                    RS1.LockType = LockTypeEnum.adLockOptimistic
                    RS1.CursorLocation = CursorLocationEnum.adUseClient
                    RS1.ActiveConnection = CONN1
                    ' Packing rows are sorted by ITMREC only. This branch does not call
                    ' Dgd1Refresh1.
                    RS1.Source = "SELECT OTR1,ITMREC,PIODNB,RCN,CSREC,NBR,CTN1,PK1,PK2,SQ,NW,GW,MEA,PKTL,PINBR,FCTY,Q,TNW,TGW,TMEA,UNIT,OURNBR,FCTYNBR,CTNSORT,OTR5 FROM TABLE1 ORDER BY ITMREC"
                    RS1.Open()
                    If RS1.RecordCount = 0 Then
                        MsgBox("此張 PACKING LIST 沒有任何一筆資料 !!!!!!")
                        RS1.Close()
                        CONN1.Close()
                        RS2.Close()
                        CONN2.Close()
                        RsOp2 = "N"
                        FormReNew()
                    Else
                        SeeCol = 22
                    End If
                End If
            End If
            If PIQT = "SASOMARK" Then     'PACKING LIST
                If Trim(Dir(OPKDIR & PKNO & ".MDB")) = "" Then
                    MsgBox("目前 PACKING LIST 的目錄中沒有 " & PKNO & " 這張 PACKING !!!")
                    RS2.Close()
                    CONN2.Close()
                    RsOp2 = "N"
                    FormReNew()
                Else
                    ' AdoPkFile runs only after the packing file is confirmed to exist.
                    AdoPkFile()
                    MDB1 = OPKDIR & PKNO & ".MDB;"
                    CONN1 = New ADODB.Connection
                    RS1 = New ADODB.Recordset
                    CONN1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MDB1 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    RS1.CursorType = CursorTypeEnum.adOpenDynamic
                    RS1.LockType = LockTypeEnum.adLockOptimistic
                    RS1.CursorLocation = CursorLocationEnum.adUseClient
                    RS1.ActiveConnection = CONN1
                    ' UPBRANCH, QUP, PIODNB, RCN and OTR5 are selected because the fill-in loop
                    ' below reads or writes them.
                    RS1.Source = "SELECT ITMREC,FCTY,DES1,SASONBR,UPBRANCH,SQ,CTN1,PKTL,PK1,PK2,PIODNB,NW,GW,MEA,FCTYNBR,NBR,RCN,BRAND,PINBR,Q,TNW,TGW,TMEA,UNIT,OURNBR,CSREC,HSCODE,CTNSORT,OTR5,QUP FROM TABLE1 ORDER BY ITMREC"
                    RS1.Open()
                    If RS1.RecordCount = 0 Then
                        MsgBox("此張 PACKING LIST 沒有任何一筆資料 !!!!!!")
                        RS1.Close()
                        CONN1.Close()
                        RS2.Close()
                        CONN2.Close()
                        RsOp2 = "N"
                        FormReNew()
                    Else
                        ' The loop visits every row once and writes changes back through
                        ' RS1.Update.
                        RS1.MoveFirst()
                        While RS1.EOF = False
                            ' Replaces each null with a default so the Trim and "= 0" comparisons
                            ' below never see DBNull.
                            For i = 0 To RS1.Fields.Count - 1
                                If IsDBNull(RS1.Fields.Item(i).Value) Then
                                    ' ADO type 202 (adVarWChar) receives an empty string; every
                                    ' other type receives 0.
                                    If RS1.Fields.Item(i).Type() = 202 Then
                                        RS1.Fields.Item(i).Value = ""
                                    Else
                                        RS1.Fields.Item(i).Value = 0
                                    End If
                                    ' Update runs once per null field replaced, not once per row.
                                    RS1.Update()
                                End If
                            Next
                            ' Only rows whose UPBRANCH is null or zero are filled in; rows that
                            ' already carry a value are left as they are.
                            If IsDBNull(RS1.Fields("UPBRANCH").Value) OrElse RS1.Fields("UPBRANCH").Value = 0 Then
                                ' A row needs both a PI number in PIODNB and a non-zero RCN,
                                ' because RCN is the key sought in the PI file.
                                If Trim(RS1.Fields("PIODNB").Value) <> "" And RS1.Fields("RCN").Value <> 0 Then
                                    DEPTCODE = Trim(RS1.Fields("OTR5").Value)
                                    CMPI = Trim(RS1.Fields("PIODNB").Value)
                                    MPIN = RS1.Fields("RCN").Value
                                    ' OTR5 picks the department root. "1" to "10" map to DistDir1
                                    ' to DistDir10, and anything else, including blank, falls back
                                    ' to DistDir. For example, " 3 " trims to "3" and selects
                                    ' DistDir3.
                                    If Trim(DEPTCODE) = "2" Then
                                        DEPTDIR = DistDir2
                                    ElseIf Trim(DEPTCODE) = "3" Then
                                        DEPTDIR = DistDir3
                                    ElseIf Trim(DEPTCODE) = "4" Then
                                        DEPTDIR = DistDir4
                                    ElseIf Trim(DEPTCODE) = "5" Then
                                        DEPTDIR = DistDir5
                                    ElseIf Trim(DEPTCODE) = "6" Then
                                        DEPTDIR = DistDir6
                                    ElseIf Trim(DEPTCODE) = "7" Then
                                        DEPTDIR = DistDir7
                                    ElseIf Trim(DEPTCODE) = "8" Then
                                        DEPTDIR = DistDir8
                                    ElseIf Trim(DEPTCODE) = "9" Then
                                        DEPTDIR = DistDir9
                                    ElseIf Trim(DEPTCODE) = "10" Then
                                        DEPTDIR = DistDir10
                                    ElseIf Trim(DEPTCODE) = "1" Then
                                        DEPTDIR = DistDir1
                                    Else
                                        DEPTDIR = DistDir
                                    End If
                                    ' The PI file is looked up at DEPTDIR & "OPERATE\PI-FILE\" &
                                    ' CMPI & ".MDB".
                                    NewPiDir = DEPTDIR & "OPERATE\PI-FILE\"
                                    ' If that PI file does not exist, the row is skipped with no
                                    ' message.
                                    If Trim(Dir(NewPiDir & CMPI & ".MDB")) <> "" Then
                                        Mdb15 = NewPiDir & CMPI & ".MDB;"
                                        SqlString15 = "TABLE1"
                                        Conn15 = New ADODB.Connection
                                        Rs15 = New ADODB.Recordset
                                        Conn15.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb15 & "Jet OLEDB:Database Password=" & PSWD & ";")
                                        ' Seek needs a server-side cursor, a named Index and a
                                        ' table-direct open; the ITMREC index is what RCN is
                                        ' matched against.
                                        Rs15.CursorLocation = CursorLocationEnum.adUseServer
                                        Rs15.Index = "ITMREC"
                                        Rs15.Open(SqlString15, Conn15, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                                        RsOp15 = "Y"
                                        ' adSeekFirstEQ lands on the first matching ITMREC, or
                                        ' leaves EOF when there is none, in which case the row
                                        ' stays unchanged.
                                        Rs15.Seek(MPIN, SeekEnum.adSeekFirstEQ)
                                        If Not Rs15.EOF Then
                                            ' QUP is always copied. UPBRANCH takes the source
                                            ' UPBRANCH when it is non-zero and the source QUP
                                            ' otherwise. For example, source QUP 12.5 with
                                            ' UPBRANCH 0 gives 12.5 for both; source UPBRANCH 11
                                            ' gives UPBRANCH 11.
                                            RS1.Fields("QUP").Value = Rs15.Fields("QUP").Value
                                            If Rs15.Fields("UPBRANCH").Value <> 0 Then
                                                RS1.Fields("UPBRANCH").Value = Rs15.Fields("UPBRANCH").Value
                                            Else
                                                RS1.Fields("UPBRANCH").Value = Rs15.Fields("QUP").Value
                                            End If
                                            RS1.Update()
                                        End If
                                        ' The PI connection is opened and closed for each
                                        ' qualifying row. RsOp15 is "Y" only while Rs15 is open.
                                        Rs15.Close()
                                        Conn15.Close()
                                        RsOp15 = "N"
                                    End If

                                End If
                            End If
                            RS1.MoveNext()
                        End While
                        ' Rewinds after the walk so the grid starts on the first row.
                        RS1.MoveFirst()
                        SeeCol = 22
                        Dgd1Refresh1()
                    End If
                End If
            End If
            ' Invoice files come from EXPINVDIR and are named by PINO; the message asks the user
            ' to export or print the invoice first.
            If PIQT = "INVEDIT" Then     'INVOICE
                If Trim(Dir(EXPINVDIR & PINO & ".MDB")) = "" Then
                    MsgBox("目前 INVOICE 的目錄中沒有 " & PINO & " 這張 INVOICE ! 請去做一次 INVLOCE 轉 EXCEL 或 印表後再來做 !!")
                    RS2.Close()
                    CONN2.Close()
                    RsOp2 = "N"
                    FormReNew()
                Else
                    TblName = "TABLE1"
                    MDB1 = EXPINVDIR & PINO & ".MDB;"
                    CONN1 = New ADODB.Connection
                    RS1 = New ADODB.Recordset
                    CONN1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MDB1 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    RS1.CursorType = CursorTypeEnum.adOpenDynamic
                    RS1.LockType = LockTypeEnum.adLockOptimistic
                    RS1.CursorLocation = CursorLocationEnum.adUseClient
                    RS1.ActiveConnection = CONN1
                    ' Invoice rows are grouped by FCTY and then ordered by ITMREC.
                    RS1.Source = "SELECT ITMREC,CSREC,FCTY,FBND,CCDE,PINO,CBCNBR,DESC1,DESC2,DESC3,DESC4,DESC5,DESC6,DESC7,DESC8,DESC9,DESC10,DESE1,DESE2,DESE3,DESE4,DESE5,DESE6,DESE7,DESE8,DESE9,DESE10,DESP1,DESP2,DESP3,DESP4,DESP5,DESP6,DESP7,DESP8,DESP9,DESP10,UPINV,UPCBC,QUP,QTY,UNIT,NBR,CODENBR,PINBR,FCTYNBR,OURNBR,BRAND,MODELA,MODELB,YEA,PICST,CST,MEA,QNTY,PACK,NW,GW,DES1,DES2,DES3,DES4,DES5,DES6,DES7,DES8,DES9,DES10,ORCN,OTL1,OTL2,UPUDR,BRCN,BTL1,BTL2,TSHQTY,PSHQTY,TARQTY,PARQTY,CODEMDL,CUNIT,UP,OPICST,PPINO,CRUSD,INREC,OTQTY FROM TABLE1 ORDER BY FCTY,ITMREC"
                    RS1.Open()
                    If RS1.RecordCount = 0 Then
                        MsgBox("此張 INVOICE 沒有任何一筆資料 !!!!!!")
                        RS1.Close()
                        CONN1.Close()
                        RS2.Close()
                        CONN2.Close()
                        RsOp2 = "N"
                        FormReNew()
                    Else
                        SeeCol = 46
                        Dgd1Refresh1()
                    End If
                End If
            End If
        End If

        ' Combined documents use RS7/CONN7 as the header recordset, so the failure paths close
        ' those instead of RS2/CONN2.
        If PARA = "CMB" Then '合併在一起
            If PIQT = "CMBINV" Then     'INVOICE
                If Trim(Dir(EXPCMBINVDIR & PINO & ".MDB")) = "" Then
                    MsgBox("目前 合併INVOICE 的目錄中沒有 " & PINO & " 這張 INVOICE ! 請去做一次 INVLOCE 轉 EXCEL 或 印表後再來做 !!")
                    RS7.Close()
                    CONN7.Close()
                    RsOp7 = "N"
                    FormReNew()
                Else
                    ' CC is set to "CMB" only in this branch.
                    CC = "CMB"
                    TblName = "TABLE1"
                    MDB1 = EXPCMBINVDIR & PINO & ".MDB;"
                    CONN1 = New ADODB.Connection
                    RS1 = New ADODB.Recordset
                    CONN1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MDB1 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    RS1.CursorType = CursorTypeEnum.adOpenDynamic
                    RS1.LockType = LockTypeEnum.adLockOptimistic
                    RS1.CursorLocation = CursorLocationEnum.adUseClient
                    RS1.ActiveConnection = CONN1
                    RS1.Source = "SELECT ITMREC,CSREC,FCTY,FBND,CCDE,PINO,CBCNBR,DESC1,DESC2,DESC3,DESC4,DESC5,DESC6,DESC7,DESC8,DESC9,DESC10,DESE1,DESE2,DESE3,DESE4,DESE5,DESE6,DESE7,DESE8,DESE9,DESE10,DESP1,DESP2,DESP3,DESP4,DESP5,DESP6,DESP7,DESP8,DESP9,DESP10,UPINV,UPCBC,QUP,QTY,UNIT,NBR,CODENBR,PINBR,FCTYNBR,OURNBR,BRAND,MODELA,MODELB,YEA,PICST,CST,MEA,QNTY,PACK,NW,GW,DES1,DES2,DES3,DES4,DES5,DES6,DES7,DES8,DES9,DES10,ORCN,OTL1,OTL2,UPUDR,BRCN,BTL1,BTL2,TSHQTY,PSHQTY,TARQTY,PARQTY,CODEMDL,CUNIT,UP,OPICST,PPINO,CRUSD,INREC,OTQTY FROM TABLE1 ORDER BY FCTY,ITMREC"
                    RS1.Open()
                    If RS1.RecordCount = 0 Then
                        MsgBox("此張合併 INVOICE 沒有任何一筆資料 !!!!!!")
                        RS1.Close()
                        CONN1.Close()
                        RS7.Close()
                        CONN7.Close()
                        RsOp7 = "N"
                        FormReNew()
                    Else
                        SeeCol = 46
                        Dgd1Refresh1()
                    End If
                End If
            End If
            If PIQT = "SASOMARK" Then
                ' PINO comes from PI01. PKNO is BTH01 followed by PI01; for example, BTH01 "B2"
                ' and PI01 "X9" give PKNO "B2X9".
                PINO = Trim(RS7.Fields("PI01").Value)
                PKNO = Trim(RS7.Fields("BTH01").Value) & Trim(RS7.Fields("PI01").Value)
                ' Combined packing files are looked for in EXPCMBPKDIR, not OPKDIR.
                If Trim(Dir(EXPCMBPKDIR & PKNO & ".MDB")) = "" Then
                    MsgBox("目前合併 PACKING LIST 的目錄中沒有 " & PKNO & " 這張 PACKING !!!")
                    RS7.Close()
                    CONN7.Close()
                    RsOp7 = "N"
                    FormReNew()
                Else
                    MDB1 = EXPCMBPKDIR & PKNO & ".MDB;"
                    CONN1 = New ADODB.Connection
                    RS1 = New ADODB.Recordset
                    CONN1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MDB1 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    RS1.CursorType = CursorTypeEnum.adOpenDynamic
                    RS1.LockType = LockTypeEnum.adLockOptimistic
                    RS1.CursorLocation = CursorLocationEnum.adUseClient
                    RS1.ActiveConnection = CONN1
                    ' Same columns as the single packing branch, with NBR in a different position;
                    ' fields are read by name, so the order does not matter below.
                    RS1.Source = "SELECT ITMREC,FCTY,DES1,SASONBR,UPBRANCH,SQ,CTN1,PKTL,PK1,PK2,PIODNB,NW,GW,MEA,FCTYNBR,RCN,BRAND,PINBR,Q,TNW,TGW,TMEA,NBR,UNIT,OURNBR,CSREC,HSCODE,CTNSORT,OTR5,QUP FROM TABLE1 ORDER BY ITMREC"
                    RS1.Open()
                    If RS1.RecordCount = 0 Then
                        MsgBox("此張 PACKING LIST 沒有任何一筆資料 !!!!!!")
                        RS1.Close()
                        CONN1.Close()
                        ' RsOp1 is cleared only on this path.
                        RsOp1 = "N"
                        RS7.Close()
                        CONN7.Close()
                        RsOp7 = "N"
                        FormReNew()
                    Else
                        RS1.MoveFirst()
                        ' Nulls are not normalised here. Instead, the checks below use IsDBNull
                        ' and Convert.ToString, which turns DBNull into an empty string.
                        While RS1.EOF = False
                            If IsDBNull(RS1.Fields("UPBRANCH").Value) OrElse RS1.Fields("UPBRANCH").Value = 0 Then
                                ' RCN is tested for null before it is compared with 0. AndAlso
                                ' stops at the first failing test, so the comparison never sees
                                ' DBNull.
                                If Trim(Convert.ToString(RS1.Fields("PIODNB").Value)) <> "" AndAlso Not IsDBNull(RS1.Fields("RCN").Value) AndAlso RS1.Fields("RCN").Value <> 0 Then
                                    DEPTCODE = Trim(Convert.ToString(RS1.Fields("OTR5").Value))
                                    CMPI = Trim(RS1.Fields("PIODNB").Value)
                                    MPIN = RS1.Fields("RCN").Value
                                    If Trim(DEPTCODE) = "2" Then
                                        DEPTDIR = DistDir2
                                    ElseIf Trim(DEPTCODE) = "3" Then
                                        DEPTDIR = DistDir3
                                    ElseIf Trim(DEPTCODE) = "4" Then
                                        DEPTDIR = DistDir4
                                    ElseIf Trim(DEPTCODE) = "5" Then
                                        DEPTDIR = DistDir5
                                    ElseIf Trim(DEPTCODE) = "6" Then
                                        DEPTDIR = DistDir6
                                    ElseIf Trim(DEPTCODE) = "7" Then
                                        DEPTDIR = DistDir7
                                    ElseIf Trim(DEPTCODE) = "8" Then
                                        DEPTDIR = DistDir8
                                    ElseIf Trim(DEPTCODE) = "9" Then
                                        DEPTDIR = DistDir9
                                    ElseIf Trim(DEPTCODE) = "10" Then
                                        DEPTDIR = DistDir10
                                    ElseIf Trim(DEPTCODE) = "1" Then
                                        DEPTDIR = DistDir1
                                    Else
                                        DEPTDIR = DistDir
                                    End If
                                    NewPiDir = DEPTDIR & "OPERATE\PI-FILE\"
                                    If Trim(Dir(NewPiDir & CMPI & ".MDB")) <> "" Then
                                        Mdb15 = NewPiDir & CMPI & ".MDB;"
                                        SqlString15 = "TABLE1"
                                        Conn15 = New ADODB.Connection
                                        Rs15 = New ADODB.Recordset
                                        Conn15.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb15 & "Jet OLEDB:Database Password=" & PSWD & ";")
                                        Rs15.CursorLocation = CursorLocationEnum.adUseServer
                                        Rs15.Index = "ITMREC"
                                        Rs15.Open(SqlString15, Conn15, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                                        RsOp15 = "Y"
                                        ' Same ITMREC seek and the same QUP/UPBRANCH copy rule as
                                        ' the single packing branch.
                                        Rs15.Seek(MPIN, SeekEnum.adSeekFirstEQ)
                                        If Not Rs15.EOF Then
                                            RS1.Fields("QUP").Value = Rs15.Fields("QUP").Value
                                            If Rs15.Fields("UPBRANCH").Value <> 0 Then
                                                RS1.Fields("UPBRANCH").Value = Rs15.Fields("UPBRANCH").Value
                                            Else
                                                RS1.Fields("UPBRANCH").Value = Rs15.Fields("QUP").Value
                                            End If
                                            RS1.Update()
                                        End If
                                        Rs15.Close()
                                        Conn15.Close()
                                        RsOp15 = "N"
                                    End If

                                End If
                            End If
                            RS1.MoveNext()
                        End While
                        ' Rewinds before SeeCol is set and the grid is refreshed.
                        RS1.MoveFirst()
                        SeeCol = 22
                        Dgd1Refresh1()
                    End If
                End If
            End If
        End If
    End Sub
End Class
