' Fills the current row of ProSinMdl01.Rs1 from up to three Jet databases, using keys held in
' ExpTableStru (MNBR, MON, PIN, FNBR, MFA). A row is first found in the AUTODATA table of
' ALLGROUP.MDB, by NBR or else by OURNBR, and its identity and descriptive fields go into Rs1. The
' same keys, with PIN as a last resort, then locate a row in TABLE1 of the OCstmDir database named
' by MCSTM, which supplies PINBR, descriptions, QUP, PICST, PPINO and an MFA value when none is
' set. When MFA is non-blank, TABLE1 of the OFctyDir database named by MFA is searched with MNBR,
' MON and FNBR to supply CST and packing figures. The first two databases stay open across calls
' through the RsOp3 and RsOp6 flags, while the third is opened and closed inside each call. Option
' Strict Off lets Field values, typed Object, pass to Trim and be compared with numbers through
' implicit conversion.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Public Class DataTransfer
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Rs1 must already be positioned on the row to fill, because every write goes to its current
    ''' record. Besides Rs1, the method reads and changes shared state in ProSinMdl01 and
    ''' ExpTableStru, including MNBR, MON and MFA, so code running after it sees the values set
    ''' here.
    ''' </summary>
    Public Sub AllCsFaToItem()
        ' With both MNBR and MON blank there is nothing to seek on, so the call leaves Rs1
        ' untouched.
        If Trim(ExpTableStru.MNBR) <> "" Or Trim(ExpTableStru.MON) <> "" Then
            ' ALLGROUP.MDB is opened only on the first call, or after RsOp3 has been set to
            ' something other than "Y"; otherwise Conn3 and Rs3 are reused as they are.
            If ProSinMdl01.RsOp3 <> "Y" Then
                ' AdoAllFile runs before the connection objects are created, each time this
                ' database is opened.
                ExpTableStru.AdoAllFile()
                ProSinMdl01.Conn3 = New ADODB.Connection
                ProSinMdl01.Rs3 = New ADODB.Recordset
                ' OperDir is joined directly to the file name, so it must end with a path
                ' separator. The trailing semicolon stored in Mdb3 ends the Data Source part so
                ' that the password keyword can follow it in the connection string.
                ProSinMdl01.Mdb3 = ProSinMdl01.OperDir & "ALLGROUP.MDB" & ";"
                ProSinMdl01.Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb3 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
                ' Seek and Index work only on a server-side cursor over a table opened with
                ' adCmdTableDirect. That is why the cursor location is set before Open and the
                ' table name AUTODATA is passed instead of a query.
                ProSinMdl01.Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                ' The index chosen here is only a starting value; every lookup below sets Index
                ' again before it seeks.
                ProSinMdl01.Rs3.Index = "OURNBR"
                ProSinMdl01.SqlString3 = "AUTODATA"
                ProSinMdl01.Rs3.Open(ProSinMdl01.SqlString3, ProSinMdl01.Conn3, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                ' Setting the flag here keeps the opening block from running again on the next
                ' call.
                ProSinMdl01.RsOp3 = "Y"
            End If
            ' Whichever key is blank takes the other's value, so both seeks below have something
            ' to match. For example, MNBR = "" and MON = "X7" leaves both as "X7". If both keys
            ' are set, they stay as they are.
            If Trim(ExpTableStru.MNBR) = "" Then
                ExpTableStru.MNBR = ExpTableStru.MON
            End If
            If Trim(ExpTableStru.MON) = "" Then
                ExpTableStru.MON = ExpTableStru.MNBR
            End If
            ' Requery reloads the table so that rows changed since it was opened can be found. The
            ' NBR index is then selected, and the first row whose NBR equals MNBR becomes current.
            ' On no match the cursor sits at EOF and the OURNBR branch further down is tried
            ' instead.
            ProSinMdl01.Rs3.Requery()
            ProSinMdl01.Rs3.Index = "NBR"
            ProSinMdl01.Rs3.Seek(ExpTableStru.MNBR, ADODB.SeekEnum.adSeekFirstEQ)
            ' Match by NBR. Rs3 now sits on the AUTODATA row that is the source for everything
            ' copied below, including the later description fallbacks, so it must not be moved
            ' before this branch ends.
            If Not ProSinMdl01.Rs3.EOF Then
                ' NBR and OURNBR are always overwritten. The fields checked below are copied only
                ' when Rs1 has them blank, so values already in the row are kept.
                If Trim(ExpTableStru.MNBR) = "" Then
                    ProSinMdl01.Rs1.Fields("NBR").Value = ProSinMdl01.Rs3.Fields("NBR").Value
                Else
                    ProSinMdl01.Rs1.Fields("NBR").Value = ExpTableStru.MNBR
                End If
                ProSinMdl01.Rs1.Fields("OURNBR").Value = ProSinMdl01.Rs3.Fields("OURNBR").Value
                ' BRAND, MODELA, MODELB and YEA are each filled independently. A row with BRAND
                ' set but YEA blank gets only YEA from AUTODATA.
                If Trim(ProSinMdl01.Rs1.Fields("BRAND").Value) = "" Then
                    ProSinMdl01.Rs1.Fields("BRAND").Value = ProSinMdl01.Rs3.Fields("BRAND").Value
                End If
                If Trim(ProSinMdl01.Rs1.Fields("MODELA").Value) = "" Then
                    ProSinMdl01.Rs1.Fields("MODELA").Value = ProSinMdl01.Rs3.Fields("MODELA").Value
                End If
                If Trim(ProSinMdl01.Rs1.Fields("MODELB").Value) = "" Then
                    ProSinMdl01.Rs1.Fields("MODELB").Value = ProSinMdl01.Rs3.Fields("MODELB").Value
                End If
                If Trim(ProSinMdl01.Rs1.Fields("YEA").Value) = "" Then
                    ProSinMdl01.Rs1.Fields("YEA").Value = ProSinMdl01.Rs3.Fields("YEA").Value
                End If
                ' The ten description fields move as one block. They are copied only when both
                ' DES1 and DES2 are blank in Rs1, and then DES3 to DES10 are overwritten too, even
                ' where Rs1 already had text in them.
                If Trim(ProSinMdl01.Rs1.Fields("DES1").Value) = "" And Trim(ProSinMdl01.Rs1.Fields("DES2").Value) = "" Then
                    ProSinMdl01.Rs1.Fields("DES1").Value = ProSinMdl01.Rs3.Fields("DES1").Value
                    ProSinMdl01.Rs1.Fields("DES2").Value = ProSinMdl01.Rs3.Fields("DES2").Value
                    ProSinMdl01.Rs1.Fields("DES3").Value = ProSinMdl01.Rs3.Fields("DES3").Value
                    ProSinMdl01.Rs1.Fields("DES4").Value = ProSinMdl01.Rs3.Fields("DES4").Value
                    ProSinMdl01.Rs1.Fields("DES5").Value = ProSinMdl01.Rs3.Fields("DES5").Value
                    ProSinMdl01.Rs1.Fields("DES6").Value = ProSinMdl01.Rs3.Fields("DES6").Value
                    ProSinMdl01.Rs1.Fields("DES7").Value = ProSinMdl01.Rs3.Fields("DES7").Value
                    ProSinMdl01.Rs1.Fields("DES8").Value = ProSinMdl01.Rs3.Fields("DES8").Value
                    ProSinMdl01.Rs1.Fields("DES9").Value = ProSinMdl01.Rs3.Fields("DES9").Value
                    ProSinMdl01.Rs1.Fields("DES10").Value = ProSinMdl01.Rs3.Fields("DES10").Value
                End If
                If Trim(ProSinMdl01.Rs1.Fields("UNIT").Value) = "" Then
                    ProSinMdl01.Rs1.Fields("UNIT").Value = ProSinMdl01.Rs3.Fields("UNIT").Value
                End If
                ' Saves the AUTODATA values before the second database is touched, so they persist
                ' even if the later lookups find nothing.
                ProSinMdl01.Rs1.Update()
                ' The second database is cached like the first and keyed only by RsOp6. Its file
                ' name is built from MCSTM only when it is opened, so a later call with a
                ' different MCSTM keeps using the already open file until RsOp6 holds something
                ' other than "Y".
                If ProSinMdl01.RsOp6 <> "Y" Then
                    ExpTableStru.AdoCstmFile()
                    ProSinMdl01.Conn6 = New ADODB.Connection
                    ProSinMdl01.Rs6 = New ADODB.Recordset
                    ' The file is OCstmDir joined with MCSTM and the .MDB extension. With MCSTM =
                    ' "C01", the Data Source is OCstmDir & "C01.MDB;".
                    ProSinMdl01.Mdb6 = ProSinMdl01.OCstmDir & ExpTableStru.MCSTM & ".MDB" & ";"
                    ProSinMdl01.Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb6 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
                    ProSinMdl01.Rs6.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    ProSinMdl01.SqlString6 = "TABLE1"
                    ProSinMdl01.Rs6.Open(ProSinMdl01.SqlString6, ProSinMdl01.Conn6, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    ProSinMdl01.RsOp6 = "Y"
                End If
                ' Three Y/N flags record which of the nested lookups found a row. At most one of
                ' them can become "Y", since each later lookup runs only when the one before it
                ' missed.
                Dim StrL1 As String = "N"
                Dim StrL2 As String = "N"
                Dim StrL3 As String = "N"
                ' Lookup order in TABLE1 is NBR by MNBR, then OURNBR by MON, then PINBR by PIN
                ' when PIN is non-blank. Each attempt requeries and switches index first, so Rs6
                ' ends either on the matching row or at EOF.
                ProSinMdl01.Rs6.Requery()
                ProSinMdl01.Rs6.Index = "NBR"
                ProSinMdl01.Rs6.Seek(ExpTableStru.MNBR, ADODB.SeekEnum.adSeekFirstEQ)
                If Not ProSinMdl01.Rs6.EOF Then
                    StrL1 = "Y"
                Else
                    ' For example, if MNBR = "A1" has no NBR entry but MON = "B2" exists under
                    ' OURNBR, StrL2 becomes "Y" and Rs6 stays on that row for the copies below.
                    ProSinMdl01.Rs6.Requery()
                    ProSinMdl01.Rs6.Index = "OURNBR"
                    ProSinMdl01.Rs6.Seek(ExpTableStru.MON, ADODB.SeekEnum.adSeekFirstEQ)
                    If Not ProSinMdl01.Rs6.EOF Then
                        StrL2 = "Y"
                    Else
                        ' A blank PIN skips the third lookup entirely, so with no NBR or OURNBR
                        ' match all flags stay "N".
                        If Trim(ExpTableStru.PIN) <> "" Then
                            ProSinMdl01.Rs6.Requery()
                            ProSinMdl01.Rs6.Index = "PINBR"
                            ProSinMdl01.Rs6.Seek(ExpTableStru.PIN, ADODB.SeekEnum.adSeekFirstEQ)
                            If Not ProSinMdl01.Rs6.EOF Then
                                StrL3 = "Y"
                            End If
                        End If
                    End If
                End If
                ' Any of the three matches leads to the same copying; from here on it makes no
                ' difference which index found the row.
                If StrL1 = "Y" Or StrL2 = "Y" Or StrL3 = "Y" Then
                    ' With PIN set, PINBR is taken from the matched Rs6 row, whichever index found
                    ' it. With PIN blank, MNBR is written instead.
                    If Trim(ExpTableStru.PIN) <> "" Then
                        ProSinMdl01.Rs1.Fields("PINBR").Value = ProSinMdl01.Rs6.Fields("PINBR").Value
                    Else
                        ProSinMdl01.Rs1.Fields("PINBR").Value = ExpTableStru.MNBR
                    End If
                    ' Each description block in Rs1 is replaced whole, never merged. When Rs6 has
                    ' both DESP1 and DESP2 blank, the DES texts from the AUTODATA row stand in;
                    ' otherwise all ten DESP fields come from Rs6, blanks included.
                    If Trim(ProSinMdl01.Rs6.Fields("DESP1").Value) = "" And Trim(ProSinMdl01.Rs6.Fields("DESP2").Value) = "" Then
                        ProSinMdl01.Rs1.Fields("DESP1").Value = ProSinMdl01.Rs3.Fields("DES1").Value
                        ProSinMdl01.Rs1.Fields("DESP2").Value = ProSinMdl01.Rs3.Fields("DES2").Value
                        ProSinMdl01.Rs1.Fields("DESP3").Value = ProSinMdl01.Rs3.Fields("DES3").Value
                        ProSinMdl01.Rs1.Fields("DESP4").Value = ProSinMdl01.Rs3.Fields("DES4").Value
                        ProSinMdl01.Rs1.Fields("DESP5").Value = ProSinMdl01.Rs3.Fields("DES5").Value
                        ProSinMdl01.Rs1.Fields("DESP6").Value = ProSinMdl01.Rs3.Fields("DES6").Value
                        ProSinMdl01.Rs1.Fields("DESP7").Value = ProSinMdl01.Rs3.Fields("DES7").Value
                        ProSinMdl01.Rs1.Fields("DESP8").Value = ProSinMdl01.Rs3.Fields("DES8").Value
                        ProSinMdl01.Rs1.Fields("DESP9").Value = ProSinMdl01.Rs3.Fields("DES9").Value
                        ProSinMdl01.Rs1.Fields("DESP10").Value = ProSinMdl01.Rs3.Fields("DES10").Value
                    Else
                        ProSinMdl01.Rs1.Fields("DESP1").Value = ProSinMdl01.Rs6.Fields("DESP1").Value
                        ProSinMdl01.Rs1.Fields("DESP2").Value = ProSinMdl01.Rs6.Fields("DESP2").Value
                        ProSinMdl01.Rs1.Fields("DESP3").Value = ProSinMdl01.Rs6.Fields("DESP3").Value
                        ProSinMdl01.Rs1.Fields("DESP4").Value = ProSinMdl01.Rs6.Fields("DESP4").Value
                        ProSinMdl01.Rs1.Fields("DESP5").Value = ProSinMdl01.Rs6.Fields("DESP5").Value
                        ProSinMdl01.Rs1.Fields("DESP6").Value = ProSinMdl01.Rs6.Fields("DESP6").Value
                        ProSinMdl01.Rs1.Fields("DESP7").Value = ProSinMdl01.Rs6.Fields("DESP7").Value
                        ProSinMdl01.Rs1.Fields("DESP8").Value = ProSinMdl01.Rs6.Fields("DESP8").Value
                        ProSinMdl01.Rs1.Fields("DESP9").Value = ProSinMdl01.Rs6.Fields("DESP9").Value
                        ProSinMdl01.Rs1.Fields("DESP10").Value = ProSinMdl01.Rs6.Fields("DESP10").Value
                    End If
                    ' The same rule applies to DES1 to DES10, but unlike the earlier fill it runs
                    ' whatever Rs1 already holds. A matched Rs6 row therefore decides the row's
                    ' descriptions, overriding text kept by the AUTODATA step.
                    If Trim(ProSinMdl01.Rs6.Fields("DES1").Value) = "" And Trim(ProSinMdl01.Rs6.Fields("DES2").Value) = "" Then
                        ProSinMdl01.Rs1.Fields("DES1").Value = ProSinMdl01.Rs3.Fields("DES1").Value
                        ProSinMdl01.Rs1.Fields("DES2").Value = ProSinMdl01.Rs3.Fields("DES2").Value
                        ProSinMdl01.Rs1.Fields("DES3").Value = ProSinMdl01.Rs3.Fields("DES3").Value
                        ProSinMdl01.Rs1.Fields("DES4").Value = ProSinMdl01.Rs3.Fields("DES4").Value
                        ProSinMdl01.Rs1.Fields("DES5").Value = ProSinMdl01.Rs3.Fields("DES5").Value
                        ProSinMdl01.Rs1.Fields("DES6").Value = ProSinMdl01.Rs3.Fields("DES6").Value
                        ProSinMdl01.Rs1.Fields("DES7").Value = ProSinMdl01.Rs3.Fields("DES7").Value
                        ProSinMdl01.Rs1.Fields("DES8").Value = ProSinMdl01.Rs3.Fields("DES8").Value
                        ProSinMdl01.Rs1.Fields("DES9").Value = ProSinMdl01.Rs3.Fields("DES9").Value
                        ProSinMdl01.Rs1.Fields("DES10").Value = ProSinMdl01.Rs3.Fields("DES10").Value
                    Else
                        ProSinMdl01.Rs1.Fields("DES1").Value = ProSinMdl01.Rs6.Fields("DES1").Value
                        ProSinMdl01.Rs1.Fields("DES2").Value = ProSinMdl01.Rs6.Fields("DES2").Value
                        ProSinMdl01.Rs1.Fields("DES3").Value = ProSinMdl01.Rs6.Fields("DES3").Value
                        ProSinMdl01.Rs1.Fields("DES4").Value = ProSinMdl01.Rs6.Fields("DES4").Value
                        ProSinMdl01.Rs1.Fields("DES5").Value = ProSinMdl01.Rs6.Fields("DES5").Value
                        ProSinMdl01.Rs1.Fields("DES6").Value = ProSinMdl01.Rs6.Fields("DES6").Value
                        ProSinMdl01.Rs1.Fields("DES7").Value = ProSinMdl01.Rs6.Fields("DES7").Value
                        ProSinMdl01.Rs1.Fields("DES8").Value = ProSinMdl01.Rs6.Fields("DES8").Value
                        ProSinMdl01.Rs1.Fields("DES9").Value = ProSinMdl01.Rs6.Fields("DES9").Value
                        ProSinMdl01.Rs1.Fields("DES10").Value = ProSinMdl01.Rs6.Fields("DES10").Value
                    End If
                    ' QUP is taken from PUP only when MQUP is zero; a non-zero MQUP leaves QUP as
                    ' it was.
                    If ExpTableStru.MQUP = 0 Then
                        ProSinMdl01.Rs1.Fields("QUP").Value = ProSinMdl01.Rs6.Fields("PUP").Value
                    End If
                    ' VB's Or evaluates both sides, so MPIC is compared with 0 and also trimmed as
                    ' a string. A zero or blank value lets PCOST fill PICST. PPINO on the next
                    ' step is copied with no condition.
                    If ExpTableStru.MPIC = 0 Or Trim(ExpTableStru.MPIC) = "" Then
                        ProSinMdl01.Rs1.Fields("PICST").Value = ProSinMdl01.Rs6.Fields("PCOST").Value
                    End If
                    ProSinMdl01.Rs1.Fields("PPINO").Value = ProSinMdl01.Rs6.Fields("PPINO").Value
                    ' A blank MFA is filled from PFCTY of the Rs6 row, both in Rs1's FCTY field
                    ' and in ExpTableStru.MFA itself. That shared value then decides whether the
                    ' next database is opened and what its file is called, and it stays set after
                    ' this call returns.
                    If Trim(ExpTableStru.MFA) = "" Then
                        ProSinMdl01.Rs1.Fields("FCTY").Value = ProSinMdl01.Rs6.Fields("PFCTY").Value
                        ExpTableStru.MFA = ProSinMdl01.Rs6.Fields("PFCTY").Value
                    End If
                    ' This second save holds the TABLE1 values before the third database is
                    ' searched.
                    ProSinMdl01.Rs1.Update()
                    ' When MFA is still blank after the fill above, the third stage is skipped and
                    ' the call ends with the grid refresh.
                    If Trim(ExpTableStru.MFA) <> "" Then
                        ' Unlike the other two databases, this one has no reuse check. It is
                        ' opened fresh on every call that reaches here and closed again at the end
                        ' of this block, so the file named by MFA can differ from call to call.
                        ExpTableStru.AdoFctyFile()
                        ProSinMdl01.Conn8 = New ADODB.Connection
                        ProSinMdl01.Rs8 = New ADODB.Recordset
                        ' With MFA = "F9", the Data Source becomes OFctyDir & "F9.MDB;", so
                        ' OFctyDir must end with a path separator.
                        ProSinMdl01.Mdb8 = ProSinMdl01.OFctyDir & ExpTableStru.MFA & ".MDB" & ";"
                        ProSinMdl01.Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb8 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
                        ProSinMdl01.Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                        ProSinMdl01.SqlString8 = "TABLE1"
                        ProSinMdl01.Rs8.Open(ProSinMdl01.SqlString8, ProSinMdl01.Conn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                        ' These flags play the same role for the third database as StrL1 to StrL3
                        ' did for the second.
                        Dim FStrL1 As String = "N"
                        Dim FStrL2 As String = "N"
                        Dim FStrL3 As String = "N"
                        ' Same three-step cascade as for Rs6: NBR by MNBR, then OURNBR by MON, and
                        ' last FCTYNBR by FNBR only when FNBR is non-blank.
                        ProSinMdl01.Rs8.Requery()
                        ProSinMdl01.Rs8.Index = "NBR"
                        ProSinMdl01.Rs8.Seek(ExpTableStru.MNBR, ADODB.SeekEnum.adSeekFirstEQ)
                        If Not ProSinMdl01.Rs8.EOF Then
                            FStrL1 = "Y"
                        Else
                            ProSinMdl01.Rs8.Requery()
                            ProSinMdl01.Rs8.Index = "OURNBR"
                            ProSinMdl01.Rs8.Seek(ExpTableStru.MON, ADODB.SeekEnum.adSeekFirstEQ)
                            If Not ProSinMdl01.Rs8.EOF Then
                                FStrL2 = "Y"
                            Else
                                If Trim(ExpTableStru.FNBR) <> "" Then
                                    ProSinMdl01.Rs8.Requery()
                                    ProSinMdl01.Rs8.Index = "FCTYNBR"
                                    ProSinMdl01.Rs8.Seek(ExpTableStru.FNBR, ADODB.SeekEnum.adSeekFirstEQ)
                                    If Not ProSinMdl01.Rs8.EOF Then
                                        FStrL3 = "Y"
                                    End If
                                End If
                            End If
                        End If
                        ' FCTYNBR keeps a non-blank FNBR; only a blank FNBR is replaced by the
                        ' value on the matched row.
                        If FStrL1 = "Y" Or FStrL2 = "Y" Or FStrL3 = "Y" Then
                            If Trim(ExpTableStru.FNBR) = "" Then
                                ProSinMdl01.Rs1.Fields("FCTYNBR").Value = ProSinMdl01.Rs8.Fields("FCTYNBR").Value
                            Else
                                ProSinMdl01.Rs1.Fields("FCTYNBR").Value = ExpTableStru.FNBR
                            End If
                            ' Each of CST, MEA, QNTY, PACK, NW and GW is taken from the matched
                            ' row only when the matching ExpTableStru value (MC, MMEA, MPQ, MCFT,
                            ' MNW, MGW) is zero or blank. NOWPRC is the source column for CST,
                            ' while the other columns share their names. Both tests in each Or are
                            ' evaluated.
                            If ExpTableStru.MC = 0 Or Trim(ExpTableStru.MC) = "" Then
                                ProSinMdl01.Rs1.Fields("CST").Value = ProSinMdl01.Rs8.Fields("NOWPRC").Value
                            End If
                            If ExpTableStru.MMEA = 0 Or Trim(ExpTableStru.MMEA) = "" Then
                                ProSinMdl01.Rs1.Fields("MEA").Value = ProSinMdl01.Rs8.Fields("MEA").Value
                            End If
                            If ExpTableStru.MPQ = 0 Or Trim(ExpTableStru.MPQ) = "" Then
                                ProSinMdl01.Rs1.Fields("QNTY").Value = ProSinMdl01.Rs8.Fields("QNTY").Value
                            End If
                            If ExpTableStru.MCFT = 0 Or Trim(ExpTableStru.MCFT) = "" Then
                                ProSinMdl01.Rs1.Fields("PACK").Value = ProSinMdl01.Rs8.Fields("PACK").Value
                            End If
                            If ExpTableStru.MNW = 0 Or Trim(ExpTableStru.MNW) = "" Then
                                ProSinMdl01.Rs1.Fields("NW").Value = ProSinMdl01.Rs8.Fields("NW").Value
                            End If
                            If ExpTableStru.MGW = 0 Or Trim(ExpTableStru.MGW) = "" Then
                                ProSinMdl01.Rs1.Fields("GW").Value = ProSinMdl01.Rs8.Fields("GW").Value
                            End If
                            ' This Update is reached only on a match; with no match, Rs1 gets
                            ' nothing from this database.
                            ProSinMdl01.Rs1.Update()
                        End If
                        ' Closing runs whether or not a row matched, and RsOp8 is set to "N" so
                        ' the shared flag shows that this connection is closed.
                        ProSinMdl01.Rs8.Close()
                        ProSinMdl01.Conn8.Close()
                        ProSinMdl01.RsOp8 = "N"
                    End If
                Else
                    ' No TABLE1 row matched. The DESP fields take the AUTODATA DES1 to DES10
                    ' texts, while PINBR, QUP, PICST, PPINO and the third database are all left
                    ' alone.
                    ProSinMdl01.Rs1.Fields("DESP1").Value = ProSinMdl01.Rs3.Fields("DES1").Value
                    ProSinMdl01.Rs1.Fields("DESP2").Value = ProSinMdl01.Rs3.Fields("DES2").Value
                    ProSinMdl01.Rs1.Fields("DESP3").Value = ProSinMdl01.Rs3.Fields("DES3").Value
                    ProSinMdl01.Rs1.Fields("DESP4").Value = ProSinMdl01.Rs3.Fields("DES4").Value
                    ProSinMdl01.Rs1.Fields("DESP5").Value = ProSinMdl01.Rs3.Fields("DES5").Value
                    ProSinMdl01.Rs1.Fields("DESP6").Value = ProSinMdl01.Rs3.Fields("DES6").Value
                    ProSinMdl01.Rs1.Fields("DESP7").Value = ProSinMdl01.Rs3.Fields("DES7").Value
                    ProSinMdl01.Rs1.Fields("DESP8").Value = ProSinMdl01.Rs3.Fields("DES8").Value
                    ProSinMdl01.Rs1.Fields("DESP9").Value = ProSinMdl01.Rs3.Fields("DES9").Value
                    ProSinMdl01.Rs1.Fields("DESP10").Value = ProSinMdl01.Rs3.Fields("DES10").Value
                End If
                ' Redraws DGd1 so the values written to Rs1 show up; only the NBR-match path makes
                ' this refresh.
                DGd1.Refresh()
            Else
                ' No AUTODATA row has NBR equal to MNBR, so the table is requeried and searched on
                ' the OURNBR index with MON. If that misses too, the method returns with Rs1
                ' unchanged.
                ProSinMdl01.Rs3.Requery()
                ProSinMdl01.Rs3.Index = "OURNBR"
                ProSinMdl01.Rs3.Seek(ExpTableStru.MON, ADODB.SeekEnum.adSeekFirstEQ)
                ' From here the steps repeat the NBR-match path field for field, with Rs3 on the
                ' row found through OURNBR. The two paths differ only in how Rs3 was found and in
                ' the DGd1.Refresh call, which this path does not make.
                If Not ProSinMdl01.Rs3.EOF Then
                    If Trim(ExpTableStru.MNBR) = "" Then
                        ProSinMdl01.Rs1.Fields("NBR").Value = ProSinMdl01.Rs3.Fields("NBR").Value
                    Else
                        ProSinMdl01.Rs1.Fields("NBR").Value = ExpTableStru.MNBR
                    End If
                    ' OURNBR is copied from the row found by MON. As before, only blank BRAND,
                    ' MODELA, MODELB, YEA and UNIT are filled below.
                    ProSinMdl01.Rs1.Fields("OURNBR").Value = ProSinMdl01.Rs3.Fields("OURNBR").Value
                    If Trim(ProSinMdl01.Rs1.Fields("BRAND").Value) = "" Then
                        ProSinMdl01.Rs1.Fields("BRAND").Value = ProSinMdl01.Rs3.Fields("BRAND").Value
                    End If
                    If Trim(ProSinMdl01.Rs1.Fields("MODELA").Value) = "" Then
                        ProSinMdl01.Rs1.Fields("MODELA").Value = ProSinMdl01.Rs3.Fields("MODELA").Value
                    End If
                    If Trim(ProSinMdl01.Rs1.Fields("MODELB").Value) = "" Then
                        ProSinMdl01.Rs1.Fields("MODELB").Value = ProSinMdl01.Rs3.Fields("MODELB").Value
                    End If
                    If Trim(ProSinMdl01.Rs1.Fields("YEA").Value) = "" Then
                        ProSinMdl01.Rs1.Fields("YEA").Value = ProSinMdl01.Rs3.Fields("YEA").Value
                    End If
                    ' The ten DES fields again move as one block, gated on Rs1's DES1 and DES2
                    ' both being blank.
                    If Trim(ProSinMdl01.Rs1.Fields("DES1").Value) = "" And Trim(ProSinMdl01.Rs1.Fields("DES2").Value) = "" Then
                        ProSinMdl01.Rs1.Fields("DES1").Value = ProSinMdl01.Rs3.Fields("DES1").Value
                        ProSinMdl01.Rs1.Fields("DES2").Value = ProSinMdl01.Rs3.Fields("DES2").Value
                        ProSinMdl01.Rs1.Fields("DES3").Value = ProSinMdl01.Rs3.Fields("DES3").Value
                        ProSinMdl01.Rs1.Fields("DES4").Value = ProSinMdl01.Rs3.Fields("DES4").Value
                        ProSinMdl01.Rs1.Fields("DES5").Value = ProSinMdl01.Rs3.Fields("DES5").Value
                        ProSinMdl01.Rs1.Fields("DES6").Value = ProSinMdl01.Rs3.Fields("DES6").Value
                        ProSinMdl01.Rs1.Fields("DES7").Value = ProSinMdl01.Rs3.Fields("DES7").Value
                        ProSinMdl01.Rs1.Fields("DES8").Value = ProSinMdl01.Rs3.Fields("DES8").Value
                        ProSinMdl01.Rs1.Fields("DES9").Value = ProSinMdl01.Rs3.Fields("DES9").Value
                        ProSinMdl01.Rs1.Fields("DES10").Value = ProSinMdl01.Rs3.Fields("DES10").Value
                    End If
                    If Trim(ProSinMdl01.Rs1.Fields("UNIT").Value) = "" Then
                        ProSinMdl01.Rs1.Fields("UNIT").Value = ProSinMdl01.Rs3.Fields("UNIT").Value
                    End If
                    ' Saves the AUTODATA values before the TABLE1 lookups, as in the first path.
                    ProSinMdl01.Rs1.Update()
                    ' This is the same cached open of the MCSTM database; if an earlier call
                    ' already opened it, the block is skipped and the existing Rs6 is reused.
                    If ProSinMdl01.RsOp6 <> "Y" Then
                        ExpTableStru.AdoCstmFile()
                        ProSinMdl01.Conn6 = New ADODB.Connection
                        ProSinMdl01.Rs6 = New ADODB.Recordset
                        ProSinMdl01.Mdb6 = ProSinMdl01.OCstmDir & ExpTableStru.MCSTM & ".MDB" & ";"
                        ProSinMdl01.Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb6 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
                        ProSinMdl01.Rs6.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                        ProSinMdl01.SqlString6 = "TABLE1"
                        ProSinMdl01.Rs6.Open(ProSinMdl01.SqlString6, ProSinMdl01.Conn6, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                        ProSinMdl01.RsOp6 = "Y"
                    End If
                    ' Fresh flags for this path's cascade through TABLE1; as above, at most one
                    ' can become "Y".
                    Dim StrL1 As String = "N"
                    Dim StrL2 As String = "N"
                    Dim StrL3 As String = "N"
                    ' Same order as before: NBR by MNBR, OURNBR by MON, then PINBR by PIN only
                    ' when PIN is non-blank.
                    ProSinMdl01.Rs6.Requery()
                    ProSinMdl01.Rs6.Index = "NBR"
                    ProSinMdl01.Rs6.Seek(ExpTableStru.MNBR, ADODB.SeekEnum.adSeekFirstEQ)
                    If Not ProSinMdl01.Rs6.EOF Then
                        StrL1 = "Y"
                    Else
                        ProSinMdl01.Rs6.Requery()
                        ProSinMdl01.Rs6.Index = "OURNBR"
                        ProSinMdl01.Rs6.Seek(ExpTableStru.MON, ADODB.SeekEnum.adSeekFirstEQ)
                        If Not ProSinMdl01.Rs6.EOF Then
                            StrL2 = "Y"
                        Else
                            If Trim(ExpTableStru.PIN) <> "" Then
                                ProSinMdl01.Rs6.Requery()
                                ProSinMdl01.Rs6.Index = "PINBR"
                                ProSinMdl01.Rs6.Seek(ExpTableStru.PIN, ADODB.SeekEnum.adSeekFirstEQ)
                                If Not ProSinMdl01.Rs6.EOF Then
                                    StrL3 = "Y"
                                End If
                            End If
                        End If
                    End If
                    ' Any match copies PINBR, both description blocks, QUP, PICST, PPINO and
                    ' possibly MFA, exactly as in the first path.
                    If StrL1 = "Y" Or StrL2 = "Y" Or StrL3 = "Y" Then
                        If Trim(ExpTableStru.PIN) <> "" Then
                            ProSinMdl01.Rs1.Fields("PINBR").Value = ProSinMdl01.Rs6.Fields("PINBR").Value
                        Else
                            ProSinMdl01.Rs1.Fields("PINBR").Value = ExpTableStru.MNBR
                        End If
                        ' Each description block is again replaced whole, falling back to
                        ' AUTODATA's DES texts when Rs6 has both of its first two fields blank.
                        If Trim(ProSinMdl01.Rs6.Fields("DESP1").Value) = "" And Trim(ProSinMdl01.Rs6.Fields("DESP2").Value) = "" Then
                            ProSinMdl01.Rs1.Fields("DESP1").Value = ProSinMdl01.Rs3.Fields("DES1").Value
                            ProSinMdl01.Rs1.Fields("DESP2").Value = ProSinMdl01.Rs3.Fields("DES2").Value
                            ProSinMdl01.Rs1.Fields("DESP3").Value = ProSinMdl01.Rs3.Fields("DES3").Value
                            ProSinMdl01.Rs1.Fields("DESP4").Value = ProSinMdl01.Rs3.Fields("DES4").Value
                            ProSinMdl01.Rs1.Fields("DESP5").Value = ProSinMdl01.Rs3.Fields("DES5").Value
                            ProSinMdl01.Rs1.Fields("DESP6").Value = ProSinMdl01.Rs3.Fields("DES6").Value
                            ProSinMdl01.Rs1.Fields("DESP7").Value = ProSinMdl01.Rs3.Fields("DES7").Value
                            ProSinMdl01.Rs1.Fields("DESP8").Value = ProSinMdl01.Rs3.Fields("DES8").Value
                            ProSinMdl01.Rs1.Fields("DESP9").Value = ProSinMdl01.Rs3.Fields("DES9").Value
                            ProSinMdl01.Rs1.Fields("DESP10").Value = ProSinMdl01.Rs3.Fields("DES10").Value
                        Else
                            ProSinMdl01.Rs1.Fields("DESP1").Value = ProSinMdl01.Rs6.Fields("DESP1").Value
                            ProSinMdl01.Rs1.Fields("DESP2").Value = ProSinMdl01.Rs6.Fields("DESP2").Value
                            ProSinMdl01.Rs1.Fields("DESP3").Value = ProSinMdl01.Rs6.Fields("DESP3").Value
                            ProSinMdl01.Rs1.Fields("DESP4").Value = ProSinMdl01.Rs6.Fields("DESP4").Value
                            ProSinMdl01.Rs1.Fields("DESP5").Value = ProSinMdl01.Rs6.Fields("DESP5").Value
                            ProSinMdl01.Rs1.Fields("DESP6").Value = ProSinMdl01.Rs6.Fields("DESP6").Value
                            ProSinMdl01.Rs1.Fields("DESP7").Value = ProSinMdl01.Rs6.Fields("DESP7").Value
                            ProSinMdl01.Rs1.Fields("DESP8").Value = ProSinMdl01.Rs6.Fields("DESP8").Value
                            ProSinMdl01.Rs1.Fields("DESP9").Value = ProSinMdl01.Rs6.Fields("DESP9").Value
                            ProSinMdl01.Rs1.Fields("DESP10").Value = ProSinMdl01.Rs6.Fields("DESP10").Value
                        End If
                        If Trim(ProSinMdl01.Rs6.Fields("DES1").Value) = "" And Trim(ProSinMdl01.Rs6.Fields("DES2").Value) = "" Then
                            ProSinMdl01.Rs1.Fields("DES1").Value = ProSinMdl01.Rs3.Fields("DES1").Value
                            ProSinMdl01.Rs1.Fields("DES2").Value = ProSinMdl01.Rs3.Fields("DES2").Value
                            ProSinMdl01.Rs1.Fields("DES3").Value = ProSinMdl01.Rs3.Fields("DES3").Value
                            ProSinMdl01.Rs1.Fields("DES4").Value = ProSinMdl01.Rs3.Fields("DES4").Value
                            ProSinMdl01.Rs1.Fields("DES5").Value = ProSinMdl01.Rs3.Fields("DES5").Value
                            ProSinMdl01.Rs1.Fields("DES6").Value = ProSinMdl01.Rs3.Fields("DES6").Value
                            ProSinMdl01.Rs1.Fields("DES7").Value = ProSinMdl01.Rs3.Fields("DES7").Value
                            ProSinMdl01.Rs1.Fields("DES8").Value = ProSinMdl01.Rs3.Fields("DES8").Value
                            ProSinMdl01.Rs1.Fields("DES9").Value = ProSinMdl01.Rs3.Fields("DES9").Value
                            ProSinMdl01.Rs1.Fields("DES10").Value = ProSinMdl01.Rs3.Fields("DES10").Value
                        Else
                            ProSinMdl01.Rs1.Fields("DES1").Value = ProSinMdl01.Rs6.Fields("DES1").Value
                            ProSinMdl01.Rs1.Fields("DES2").Value = ProSinMdl01.Rs6.Fields("DES2").Value
                            ProSinMdl01.Rs1.Fields("DES3").Value = ProSinMdl01.Rs6.Fields("DES3").Value
                            ProSinMdl01.Rs1.Fields("DES4").Value = ProSinMdl01.Rs6.Fields("DES4").Value
                            ProSinMdl01.Rs1.Fields("DES5").Value = ProSinMdl01.Rs6.Fields("DES5").Value
                            ProSinMdl01.Rs1.Fields("DES6").Value = ProSinMdl01.Rs6.Fields("DES6").Value
                            ProSinMdl01.Rs1.Fields("DES7").Value = ProSinMdl01.Rs6.Fields("DES7").Value
                            ProSinMdl01.Rs1.Fields("DES8").Value = ProSinMdl01.Rs6.Fields("DES8").Value
                            ProSinMdl01.Rs1.Fields("DES9").Value = ProSinMdl01.Rs6.Fields("DES9").Value
                            ProSinMdl01.Rs1.Fields("DES10").Value = ProSinMdl01.Rs6.Fields("DES10").Value
                        End If
                        ' Numeric overrides follow the same zero-or-blank rule: a non-zero MQUP or
                        ' MPIC keeps Rs1's QUP or PICST.
                        If ExpTableStru.MQUP = 0 Then
                            ProSinMdl01.Rs1.Fields("QUP").Value = ProSinMdl01.Rs6.Fields("PUP").Value
                        End If
                        If ExpTableStru.MPIC = 0 Or Trim(ExpTableStru.MPIC) = "" Then
                            ProSinMdl01.Rs1.Fields("PICST").Value = ProSinMdl01.Rs6.Fields("PCOST").Value
                        End If
                        ProSinMdl01.Rs1.Fields("PPINO").Value = ProSinMdl01.Rs6.Fields("PPINO").Value
                        ' A blank MFA is again filled from PFCTY, both in Rs1 and in the shared
                        ' ExpTableStru.MFA that picks the next database file.
                        If Trim(ExpTableStru.MFA) = "" Then
                            ProSinMdl01.Rs1.Fields("FCTY").Value = ProSinMdl01.Rs6.Fields("PFCTY").Value
                            ExpTableStru.MFA = ProSinMdl01.Rs6.Fields("PFCTY").Value
                        End If
                        ProSinMdl01.Rs1.Update()
                        ' The third database is opened fresh on each call and closed at the end of
                        ' this block, with no reuse flag checked.
                        If Trim(ExpTableStru.MFA) <> "" Then
                            ExpTableStru.AdoFctyFile()
                            ProSinMdl01.Conn8 = New ADODB.Connection
                            ProSinMdl01.Rs8 = New ADODB.Recordset
                            ProSinMdl01.Mdb8 = ProSinMdl01.OFctyDir & ExpTableStru.MFA & ".MDB" & ";"
                            ProSinMdl01.Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb8 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
                            ProSinMdl01.Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                            ProSinMdl01.SqlString8 = "TABLE1"
                            ProSinMdl01.Rs8.Open(ProSinMdl01.SqlString8, ProSinMdl01.Conn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                            Dim FStrL1 As String = "N"
                            Dim FStrL2 As String = "N"
                            Dim FStrL3 As String = "N"
                            ' Cascade over TABLE1 of the MFA database: NBR by MNBR, OURNBR by MON,
                            ' then FCTYNBR by FNBR when it is non-blank.
                            ProSinMdl01.Rs8.Requery()
                            ProSinMdl01.Rs8.Index = "NBR"
                            ProSinMdl01.Rs8.Seek(ExpTableStru.MNBR, ADODB.SeekEnum.adSeekFirstEQ)
                            If Not ProSinMdl01.Rs8.EOF Then
                                FStrL1 = "Y"
                            Else
                                ProSinMdl01.Rs8.Requery()
                                ProSinMdl01.Rs8.Index = "OURNBR"
                                ProSinMdl01.Rs8.Seek(ExpTableStru.MON, ADODB.SeekEnum.adSeekFirstEQ)
                                If Not ProSinMdl01.Rs8.EOF Then
                                    FStrL2 = "Y"
                                Else
                                    If Trim(ExpTableStru.FNBR) <> "" Then
                                        ProSinMdl01.Rs8.Requery()
                                        ProSinMdl01.Rs8.Index = "FCTYNBR"
                                        ProSinMdl01.Rs8.Seek(ExpTableStru.FNBR, ADODB.SeekEnum.adSeekFirstEQ)
                                        If Not ProSinMdl01.Rs8.EOF Then
                                            FStrL3 = "Y"
                                        End If
                                    End If
                                End If
                            End If
                            ' On a match, FCTYNBR comes from FNBR unless FNBR is blank, and each
                            ' measure is filled only when its ExpTableStru counterpart is zero or
                            ' blank.
                            If FStrL1 = "Y" Or FStrL2 = "Y" Or FStrL3 = "Y" Then
                                If Trim(ExpTableStru.FNBR) = "" Then
                                    ProSinMdl01.Rs1.Fields("FCTYNBR").Value = ProSinMdl01.Rs8.Fields("FCTYNBR").Value
                                Else
                                    ProSinMdl01.Rs1.Fields("FCTYNBR").Value = ExpTableStru.FNBR
                                End If
                                If ExpTableStru.MC = 0 Or Trim(ExpTableStru.MC) = "" Then
                                    ProSinMdl01.Rs1.Fields("CST").Value = ProSinMdl01.Rs8.Fields("NOWPRC").Value
                                End If
                                If ExpTableStru.MMEA = 0 Or Trim(ExpTableStru.MMEA) = "" Then
                                    ProSinMdl01.Rs1.Fields("MEA").Value = ProSinMdl01.Rs8.Fields("MEA").Value
                                End If
                                If ExpTableStru.MPQ = 0 Or Trim(ExpTableStru.MPQ) = "" Then
                                    ProSinMdl01.Rs1.Fields("QNTY").Value = ProSinMdl01.Rs8.Fields("QNTY").Value
                                End If
                                If ExpTableStru.MCFT = 0 Or Trim(ExpTableStru.MCFT) = "" Then
                                    ProSinMdl01.Rs1.Fields("PACK").Value = ProSinMdl01.Rs8.Fields("PACK").Value
                                End If
                                If ExpTableStru.MNW = 0 Or Trim(ExpTableStru.MNW) = "" Then
                                    ProSinMdl01.Rs1.Fields("NW").Value = ProSinMdl01.Rs8.Fields("NW").Value
                                End If
                                If ExpTableStru.MGW = 0 Or Trim(ExpTableStru.MGW) = "" Then
                                    ProSinMdl01.Rs1.Fields("GW").Value = ProSinMdl01.Rs8.Fields("GW").Value
                                End If
                                ProSinMdl01.Rs1.Update()
                            End If
                            ' Closing runs whether or not a row matched, leaving RsOp8 at "N" for
                            ' the closed connection.
                            ProSinMdl01.Rs8.Close()
                            ProSinMdl01.Conn8.Close()
                            ProSinMdl01.RsOp8 = "N"
                        End If
                    Else
                        ' No TABLE1 row matched, so the DESP fields take AUTODATA's DES1 to DES10
                        ' texts and nothing else from the later stages is written.
                        ProSinMdl01.Rs1.Fields("DESP1").Value = ProSinMdl01.Rs3.Fields("DES1").Value
                        ProSinMdl01.Rs1.Fields("DESP2").Value = ProSinMdl01.Rs3.Fields("DES2").Value
                        ProSinMdl01.Rs1.Fields("DESP3").Value = ProSinMdl01.Rs3.Fields("DES3").Value
                        ProSinMdl01.Rs1.Fields("DESP4").Value = ProSinMdl01.Rs3.Fields("DES4").Value
                        ProSinMdl01.Rs1.Fields("DESP5").Value = ProSinMdl01.Rs3.Fields("DES5").Value
                        ProSinMdl01.Rs1.Fields("DESP6").Value = ProSinMdl01.Rs3.Fields("DES6").Value
                        ProSinMdl01.Rs1.Fields("DESP7").Value = ProSinMdl01.Rs3.Fields("DES7").Value
                        ProSinMdl01.Rs1.Fields("DESP8").Value = ProSinMdl01.Rs3.Fields("DES8").Value
                        ProSinMdl01.Rs1.Fields("DESP9").Value = ProSinMdl01.Rs3.Fields("DES9").Value
                        ProSinMdl01.Rs1.Fields("DESP10").Value = ProSinMdl01.Rs3.Fields("DES10").Value
                    End If
                End If
            End If
        End If

    End Sub
End Class
