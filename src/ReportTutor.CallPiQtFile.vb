' Opens the Jet table for the current number in PINO. The Para codes ODAD, ODAM and PIPRC use
' OPIDIR; QTAD, QTAM and QTPRC use OQtDir. It then checks whether the ITMREC numbering runs
' without gaps. PIPRC and QTPRC pass control to PiQtPrcChk. Every other Para value also opens the
' customer, country and optional AUTODATA and worksheet tables, then walks every item once. That
' walk fills nulls and defaults and sums amount, measurement and gross weight into MAMT, MMM and
' MMTGW. Finally it branches into the add flow (LOdrQtNbrAdd) or the amend flow (LodrQtItemShow).
Imports System.Math
Imports ADODB
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' These are running totals of QTY×QUP, measurement and gross weight, reset to zero before each
    ''' item walk.
    ''' </summary>
    Dim MAMT, MMM, MMTGW As Double
    ''' <summary>
    ''' Holds ODAM or QTAM when the amend branch shows existing items.
    ''' </summary>
    Dim TxtR1Show As String
    Dim ShowColum As Double
    Dim OperMode As String
    Dim CSDO As String
    Dim ALLDO As String
    ''' <summary>
    ''' Starts as Rs1's record count and is lowered by one for each record renumbered in the walk.
    ''' </summary>
    Dim TPiQtItemQty As Double
    ''' <summary>
    ''' Holds the last ITMREC of the worksheet table, or 0 when that table is empty.
    ''' </summary>
    Dim WksRec As Double
    Sub CallPiQtFile()
        ' Any GoVer other than LOCAL or AZURE gets its own ADODB connection per file. Those two
        ' values share TempConn and create a file only when it is absent.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If Para = "ODAD" Or Para = "ODAM" Or Para = "PIPRC" Then '077-090-100-A
                ' On this path the file routine runs before every open, not only when the file is
                ' missing.
                AdoPiFile()
                ' The trailing ";" matters because Mdb1 is joined straight onto "Jet
                ' OLEDB:Database Password" in the connection string.
                Mdb1 = OPIDIR & PINO & ".MDB;"
                SqlString1 = "TABLE1"
            End If
            If Para = "QTAD" Or Para = "QTAM" Or Para = "QTPRC" Then '077-090-100-A
                AdoQtFile()
                Mdb1 = OQtDir & PINO & ".MDB;"
                SqlString1 = "TABLE1"
            End If
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.CursorLocation = CursorLocationEnum.adUseServer
            ' The table-direct open with a keyset cursor and optimistic locking gives editable
            ' rows. It also lets the Index, Requery and MoveLast calls below work.
            Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            ' RsOp1 records whether Rs1 is open; it is set to "N" while the table is closed for a
            ' rebuild.
            RsOp1 = "Y"
        Else
            Text = "系統開擋案 2"
            If Para = "ODAD" Or Para = "ODAM" Or Para = "PIPRC" Then '077-090-100-A
                TempMdb = OPIDIR & PINO & ".MDB"
                TempsqlStr = "TABLE1"
                ' Dir returns an empty string for a missing path, and only then is the file
                ' created.
                If Trim(Dir(TempMdb)) = "" Then
                    AdoPiFile()
                End If
            End If
            If Para = "QTAD" Or Para = "QTAM" Or Para = "QTPRC" Then '077-090-100-A
                TempMdb = OQtDir & PINO & ".MDB"
                TempsqlStr = "TABLE1"
                If Trim(Dir(TempMdb)) = "" Then
                    AdoQtFile()
                End If
            End If
            CheckDbConnecting()
            Rs1 = New ADODB.Recordset
            Rs1.CursorLocation = CursorLocationEnum.adUseServer
            Rs1.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
            If Para = "ODAD" Or Para = "ODAM" Or Para = "PIPRC" Then
                ' When the column count differs from MPIZ, the table is closed, AdoPiFile is run
                ' again and the table is reopened. This gives the loop below the expected fields.
                If Rs1.Fields.Count <> MPIZ Then
                    Text = "系統重改資料庫 2"
                    Rs1.Close()
                    RsOp1 = "N"
                    AdoPiFile()
                    CheckDbConnecting()
                    Rs1 = New ADODB.Recordset
                    Rs1.CursorLocation = CursorLocationEnum.adUseServer
                    Rs1.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    RsOp1 = "Y"
                End If
            End If
            If Para = "QTAD" Or Para = "QTAM" Or Para = "QTPRC" Then
                If Rs1.Fields.Count <> MQTZ Then
                    Text = "系統重改資料庫 2"
                    Rs1.Close()
                    RsOp1 = "N"
                    AdoQtFile()
                    CheckDbConnecting()
                    Rs1 = New ADODB.Recordset
                    Rs1.CursorLocation = CursorLocationEnum.adUseServer
                    Rs1.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    RsOp1 = "Y"
                End If
            End If
        End If
        ' An empty table skips the check below, leaving Piqtrecequal unchanged.
        TPiQtItemQty = Rs1.RecordCount
        If TPiQtItemQty > 0 Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveLast()
            ' Items numbered 1, 2, 3 end on 3, which equals the count of 3, giving "Y". Items
            ' numbered 2, 5, 9 end on 9, which is not 3, giving "N".
            If Rs1.Fields("ITMREC").Value = TPiQtItemQty Then
                Piqtrecequal = "Y"
            Else
                Piqtrecequal = "N"
            End If
        End If
        ' PiQtItemTrn is set to 1 only for the add codes while TutorStatus is "Y" or "X".
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            If Para = "ODAD" Or Para = "QTAD" Then
                PiQtItemTrn = 1
            End If
        End If
        ' Price-check codes skip every step below, including the totals.
        If Para = "QTPRC" Or Para = "PIPRC" Then
            PiQtPrcChk()
        Else
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                ' AUTODATA in ALLGROUP.MDB is opened only when Cmd0Trn is "1".
                If Cmd0Trn = "1" Then
                    AdoAllFile() '077-120
                    MdbAuto = OperDir & "ALLGROUP.MDB;"
                    ConnAuto = New ADODB.Connection
                    RsAuto = New ADODB.Recordset
                    ConnAuto.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbAuto & "Jet OLEDB:Database Password=" & PSWD & ";")
                    RsAuto.CursorLocation = CursorLocationEnum.adUseServer
                    SqlAuto = "AUTODATA"
                    RsAuto.Open(SqlAuto, ConnAuto, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    RsOpAuto = "Y"
                End If
                ' The customer file is named by MCSTM under OCstmDir, and the country file by
                ' MCNTY under OCntyDir.
                AdoCstmFile()
                Mdb3 = OCstmDir & MCSTM & ".MDB;"
                Conn3 = New ADODB.Connection
                Rs3 = New ADODB.Recordset
                Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb3 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs3.CursorLocation = CursorLocationEnum.adUseServer
                SqlString3 = "TABLE1"
                Rs3.Open(SqlString3, Conn3, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                RsOp3 = "Y"
                AdoCntyFile()
                Mdb4 = OCntyDir & MCNTY & ".MDB;"
                Conn4 = New ADODB.Connection
                Rs4 = New ADODB.Recordset
                Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs4.CursorLocation = CursorLocationEnum.adUseServer
                SqlString4 = "TABLE1"
                Rs4.Open(SqlString4, Conn4, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                RsOp4 = "Y"
            Else
                If Cmd0Trn = "1" Then
                    ' Each file goes through the same pattern: set TempMdb and TempsqlStr, create
                    ' the file when missing, call CheckDbConnecting, then open over TempConn.
                    TempMdb = OperDir & "ALLGROUP.MDB"
                    TempsqlStr = "AUTODATA"
                    Text = "系統開擋案 3"
                    If Trim(Dir(TempMdb)) = "" Then
                        AdoAllFile()
                    End If
                    CheckDbConnecting()
                    RsAuto = New ADODB.Recordset
                    RsAuto.CursorLocation = CursorLocationEnum.adUseServer
                    RsAuto.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    RsOpAuto = "Y"
                End If
                TempMdb = OCstmDir & MCSTM & ".MDB"
                TempsqlStr = "TABLE1"
                Text = "系統開擋案 4"
                If Trim(Dir(TempMdb)) = "" Then
                    AdoCstmFile()
                End If
                CheckDbConnecting()
                Rs3 = New ADODB.Recordset
                Rs3.CursorLocation = CursorLocationEnum.adUseServer
                Rs3.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                RsOp3 = "Y"

                TempMdb = OCntyDir & MCNTY & ".MDB"
                TempsqlStr = "TABLE1"
                Text = "系統開擋案 5"
                If Trim(Dir(TempMdb)) = "" Then
                    AdoCntyFile()
                End If
                CheckDbConnecting()
                Rs4 = New ADODB.Recordset
                Rs4.CursorLocation = CursorLocationEnum.adUseServer
                Rs4.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                RsOp4 = "Y"
            End If
            ' The status files are opened only on the per-file-connection path with Cmd0Trn "1".
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                If Cmd0Trn = "1" Then
                    CallQtstatuFile()
                    CallOdstatuFile()
                End If
            End If
            ' Only CaseType "HKS" opens WORKSHEET.MDB.
            If CaseType = "HKS" Then
                WorkSheetBase()
                Mdb9 = OperDir & "WORKSHEET.MDB;"
                SqlString9 = "TABLE1"
                ' This connection and recordset are created late-bound through CreateObject rather
                ' than with New.
                Conn9 = CreateObject("ADODB.Connection")
                Rs9 = CreateObject("ADODB.Recordset")
                Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs9.CursorLocation = CursorLocationEnum.adUseServer
                Rs9.Index = "ITMREC"
                Rs9.Open(SqlString9, Conn9, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                RsOp9 = "Y"
                ' An empty worksheet leaves WksRec at 0 and keeps the ITMREC index.
                If Rs9.EOF Or Rs9.BOF Then
                    WksRec = 0
                Else
                    Rs9.MoveLast()
                    ' After reading the highest ITMREC, the recordset is requeried and switched to
                    ' the NBRFCTY index, and is left that way.
                    WksRec = Rs9.Fields("ITMREC").Value
                    Rs9.Requery()
                    Rs9.Index = "NBRFCTY"
                End If
            End If
            ' The totals are cleared here so a second call does not add onto the first.
            MAMT = 0 : MMM = 0 : MMTGW = 0
            If TPiQtItemQty > 0 Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.MoveFirst()
                ' Walks forward by ITMREC from the first record until EOF.
                While Not Rs1.EOF
                    Text = "計算金額材積重量中, 請稍待 !!!!!!!!"
                    ' Nulls become "" for adVarChar and adVarWChar fields and 0 for every other field type, so
                    ' the arithmetic below never meets DBNull.
                    For Tstr6 As Double = 0 To Rs1.Fields.Count - 1
                        If IsDBNull(Rs1.Fields(Tstr6).Value) Then
                            If Rs1.Fields(Tstr6).Type = ADODB.DataTypeEnum.adVarChar Or Rs1.Fields(Tstr6).Type = ADODB.DataTypeEnum.adVarWChar Then
                                Rs1.Fields(Tstr6).Value = ""
                            Else
                                Rs1.Fields(Tstr6).Value = 0
                            End If
                            ' Each null field is written back at once, before the defaults below
                            ' are applied.
                            Rs1.Update()
                        End If
                    Next Tstr6

                    ' When MPUMK is empty and numbering has gaps, records are renumbered upward
                    ' from 1. ITMREC 2, 5, 9 become 1, 2, 3.
                    If IsDBNull(MPUMK) Or Trim(MPUMK) = "" Then
                        If Piqtrecequal = "N" Then
                            Rs1.Fields("ITMREC").Value = Rs1.RecordCount - TPiQtItemQty + 1
                            Rs1.Update()
                            TPiQtItemQty = TPiQtItemQty - 1
                        End If
                    End If
                    ' With FCTY set, CSTDLR gets LocUseDolr and CRUSD gets 1 only when CSTDLR is
                    ' blank or "0". With FCTY blank, both are always overwritten.
                    If Trim(Rs1.Fields("FCTY").Value) <> "" Then
                        If Trim(Rs1.Fields("CSTDLR").Value) = "" Or Trim(Rs1.Fields("CSTDLR").Value) = "0" Then
                            Rs1.Fields("CSTDLR").Value = LocUseDolr
                            Rs1.Fields("CRUSD").Value = 1
                        End If
                    Else
                        Rs1.Fields("CRUSD").Value = 1
                        Rs1.Fields("CSTDLR").Value = LocUseDolr
                    End If
                    ' A blank or "0" CFTCBM defaults to "1", so the unit test below always sees a
                    ' value.
                    If Trim(Rs1.Fields("CFTCBM").Value) = "" Or Trim(Rs1.Fields("CFTCBM").Value) = "0" Then
                        Rs1.Fields("CFTCBM").Value = "1"
                    End If
                    Rs1.Update()
                    ' The amount is summed without rounding; QTY 10 at QUP 2.5 adds 25.
                    MAMT = MAMT + Rs1.Fields("QTY").Value * Rs1.Fields("QUP").Value
                    ' With FRTCAC "2", each line is kept to 4 decimals and CFTCBM "1" lines are
                    ' scaled by CftToCbmRate. Otherwise each line is kept to 2 decimals and CFTCBM
                    ' "2" lines are scaled by CbmToCftRate. Math.Round rounds halves to even, so
                    ' 0.125 becomes 0.12.
                    If FRTCAC = "2" Then
                        If Trim(Rs1.Fields("CFTCBM").Value) = "1" Then
                            MMM = MMM + Round(Rs1.Fields("QTY").Value * Rs1.Fields("MEA").Value * CftToCbmRate, 4)
                        Else
                            MMM = MMM + Round(Rs1.Fields("QTY").Value * Rs1.Fields("MEA").Value, 4)
                        End If
                    Else
                        If Trim(Rs1.Fields("CFTCBM").Value) = "2" Then
                            MMM = MMM + Round(Rs1.Fields("QTY").Value * Rs1.Fields("MEA").Value * CbmToCftRate, 2)
                        Else
                            MMM = MMM + Round(Rs1.Fields("QTY").Value * Rs1.Fields("MEA").Value, 2)
                        End If
                    End If
                    ' A null or non-positive QNTY adds nothing, which avoids dividing by zero. QTY
                    ' 100 with GW 12 per QNTY 24 adds 50.
                    If IsDBNull(Rs1.Fields("QNTY").Value) = False And Rs1.Fields("QNTY").Value > 0 Then
                        MMTGW = MMTGW + Round(Rs1.Fields("QTY").Value * Rs1.Fields("GW").Value / Rs1.Fields("QNTY").Value, 2) ':Move On Confirm Infor Form
                    Else
                        MMTGW = MMTGW + 0
                    End If
                    Rs1.MoveNext()
                End While
                ' The loop ends at EOF, so the cursor is put back on the last record.
                Rs1.MoveLast() '065
            Else
            End If
            ' The add codes go straight to LOdrQtNbrAdd with Para2 set to "AD".
            If Para = "ODAD" Or Para = "QTAD" Then
                Para2 = "AD"
                LOdrQtNbrAdd()
            End If
            If Para = "ODAM" Or Para = "QTAM" Then
                ' An amend on an empty table changes Para to the matching add code before calling
                ' LOdrQtNbrAdd. Later readers of Para therefore see the add code.
                If Rs1.RecordCount > 0 Then
                    If Para = "ODAM" Then
                        TxtR1Show = "ODAM"

                        BeginShow = "Y"
                        ShowColum = 8
                    End If
                    If Para = "QTAM" Then
                        TxtR1Show = "QTAM"

                        BeginShow = "Y"
                        ShowColum = 8
                    End If
                    ' OperMode, Para2, CSDO and ALLDO are set before LodrQtItemShow runs.
                    OperMode = "AM"
                    Para2 = "AM"
                    CSDO = ""
                    ALLDO = ""
                    LodrQtItemShow()
                Else
                    If Para = "QTAM" Then
                        Para = "QTAD"
                    End If
                    If Para = "ODAM" Then
                        Para = "ODAD"
                    End If
                    CSDO = ""
                    ALLDO = ""
                    LOdrQtNbrAdd()
                End If
            End If
        End If
    End Sub
End Class
