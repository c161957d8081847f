' Opens the ADO recordsets this form works on for one PI or quotation document, chosen by Para and
' PINO, then totals its items and hands off to adding, amending or price checking. There are two
' open paths. When GoVer is neither LOCAL nor AZURE, each file gets its own Jet connection with
' PSWD. Otherwise each file is created only if missing and opened on TempConn after
' CheckDbConnecting. Rs1 always holds the item table. Rs3 and Rs4, plus RsAuto and Rs9 under their
' own conditions, are opened afterwards and only for the non-price modes, with each RsOp flag set
' to Y once its recordset is open. The item loop normalises each row, writes it back and sums
' amount, volume and gross weight before LOdrQtNbrAdd or LodrQtItemShow runs.
Imports ADODB
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Running totals filled by the item loop: MAMT sums QTY times QUP, MMM sums per-line volume
    ''' and MMTGW sums per-line gross weight; all three are reset to 0 just before the loop.
    ''' </summary>
    Dim MAMT, MMM, MMTGW As Object
    Dim OperMode, CSDO, ALLDO As String
    ''' <summary>
    ''' Starts as Rs1's record count and, while renumbering, drops by one per record, so each next
    ''' ITMREC is RecordCount minus this value plus 1.
    ''' </summary>
    Dim TPiQtItemQty As Object
    ''' <summary>
    ''' WksRec holds the highest ITMREC of the worksheet table, or 0 when that table is empty;
    ''' PiQtItemTrn is set to 1 on every call.
    ''' </summary>
    Dim WksRec, PiQtItemTrn As Double

    Sub CallPiQtFile()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then


            ' PI modes (ODAD, ODAM, PIPRC) and quotation modes (QTAD, QTAM, QTPRC) only differ in
            ' the folder; the file name is PINO plus .MDB, and the trailing semicolon lets the
            ' password clause follow directly in the connection string.
            If Para = "ODAD" Or Para = "ODAM" Or Para = "PIPRC" Then
                AdoPiFile()
                Mdb1 = OPIDIR & PINO & ".MDB;"
                SqlString1 = "TABLE1"
            End If
            If Para = "QTAD" Or Para = "QTAM" Or Para = "QTPRC" Then
                AdoQtFile()
                Mdb1 = OQtDir & PINO & ".MDB;"
                SqlString1 = "TABLE1"
            End If
            Conn1 = New Connection
            Rs1 = New Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.CursorLocation = CursorLocationEnum.adUseServer
            ' The ITMREC index is set before opening, so the table-direct recordset is ordered by
            ' item number; the MoveLast check further down relies on that order.
            Rs1.Index = "ITMREC"
            Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
        Else
            Text = "系統開擋案 2"
            If Para = "ODAD" Or Para = "ODAM" Or Para = "PIPRC" Then
                TempMdb = OPIDIR & PINO & ".MDB"
                TempsqlStr = "TABLE1"
                ' Dir returns an empty string when the file does not exist, so the file is only
                ' created when it is missing.
                If Trim(Dir(TempMdb)) = "" Then AdoPiFile()
            End If
            If Para = "QTAD" Or Para = "QTAM" Or Para = "QTPRC" Then
                TempMdb = OQtDir & PINO & ".MDB"
                TempsqlStr = "TABLE1"
                If Trim(Dir(TempMdb)) = "" Then AdoQtFile()
            End If
            CheckDbConnecting()
            Rs1 = New Recordset
            Rs1.CursorLocation = CursorLocationEnum.adUseServer
            Rs1.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
            If Para = "ODAD" Or Para = "ODAM" Or Para = "PIPRC" Then
                ' A field count other than MPIZ means the existing file has a different layout. It
                ' is then closed, marked N in RsOp1 while closed, rebuilt by AdoPiFile and
                ' reopened.
                If Rs1.Fields.Count <> MPIZ Then
                    Text = "系統重改資料庫 2"
                    Rs1.Close()
                    RsOp1 = "N"
                    AdoPiFile()
                    CheckDbConnecting()
                    Rs1 = New Recordset
                    Rs1.CursorLocation = CursorLocationEnum.adUseServer
                    Rs1.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    RsOp1 = "Y"
                End If
            End If
            If Para = "QTAD" Or Para = "QTAM" Or Para = "QTPRC" Then
                ' Same layout check for quotation files, against MQTZ.
                If Rs1.Fields.Count <> MQTZ Then
                    Text = "系統重改資料庫 2"
                    Rs1.Close()
                    RsOp1 = "N"
                    AdoQtFile()
                    CheckDbConnecting()
                    Rs1 = New Recordset
                    Rs1.CursorLocation = CursorLocationEnum.adUseServer
                    Rs1.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    RsOp1 = "Y"
                End If
            End If
        End If

        TPiQtItemQty = Rs1.RecordCount
        ' Piqtrecequal becomes Y only when the highest ITMREC equals the record count. For
        ' example, 3 records ending at ITMREC 3 give Y, while 3 records ending at ITMREC 9 give N,
        ' which makes the loop below renumber. With no records it keeps its previous value.
        If TPiQtItemQty > 0 Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveLast()
            If Rs1.Fields("ITMREC").Value = TPiQtItemQty Then
                Piqtrecequal = "Y"
            Else
                Piqtrecequal = "N"
            End If
        End If
        PiQtItemTrn = 1
        ' Price modes stop here after PiQtPrcChk, so Rs3, Rs4, RsAuto, the worksheet and the
        ' totals are left alone.
        If Para = "QTPRC" Or Para = "PIPRC" Then
            PiQtPrcChk()
            Exit Sub
        End If
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoAllFile()
            MdbAuto = OperDir & "ALLGROUP.MDB;"
            ConnAuto = New Connection
            RsAuto = New Recordset
            ConnAuto.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbAuto & "Jet OLEDB:Database Password=" & PSWD & ";")
            RsAuto.CursorLocation = CursorLocationEnum.adUseServer
            SqlAuto = "AUTODATA"
            RsAuto.Open(SqlAuto, ConnAuto, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOpAuto = "Y"
            AdoCstmFile()
            Mdb3 = OCstmDir & MCSTM & ".MDB;"
            Conn3 = New Connection
            Rs3 = New Recordset
            Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb3 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs3.CursorLocation = CursorLocationEnum.adUseServer
            SqlString3 = "TABLE1"
            Rs3.Open(SqlString3, Conn3, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp3 = "Y"
            AdoCntyFile()
            Mdb4 = OCntyDir & MCNTY & ".MDB;"
            Conn4 = New Connection
            Rs4 = New Recordset
            Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs4.CursorLocation = CursorLocationEnum.adUseServer
            SqlString4 = "TABLE1"
            Rs4.Open(SqlString4, Conn4, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp4 = "Y"
        Else
            ' On the shared-connection path, AUTODATA is opened only when Cmd0Trn is 1; Rs3 and
            ' Rs4 are opened regardless.
            If Cmd0Trn = "1" Then
                TempMdb = OperDir & "ALLGROUP.MDB"
                TempsqlStr = "AUTODATA"
                Text = "系統開擋案 3"
                If Trim(Dir(TempMdb)) = "" Then AdoAllFile()
                CheckDbConnecting()
                RsAuto = New Recordset
                RsAuto.CursorLocation = CursorLocationEnum.adUseServer
                RsAuto.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                RsOpAuto = "Y"
            End If

            TempMdb = OCstmDir & MCSTM & ".MDB"
            TempsqlStr = "TABLE1"
            Text = "系統開擋案 4"
            If Trim(Dir(TempMdb)) = "" Then AdoCstmFile()
            CheckDbConnecting()
            Rs3 = New Recordset
            Rs3.CursorLocation = CursorLocationEnum.adUseServer
            Rs3.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp3 = "Y"
            TempMdb = OCntyDir & MCNTY & ".MDB"
            TempsqlStr = "TABLE1"
            Text = "系統開擋案 5"
            If Trim(Dir(TempMdb)) = "" Then AdoCntyFile()
            CheckDbConnecting()
            Rs4 = New Recordset
            Rs4.CursorLocation = CursorLocationEnum.adUseServer
            Rs4.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp4 = "Y"
        End If
        ' Status files are opened only on the separate-connection path and only when Cmd0Trn is 1.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If Cmd0Trn = "1" Then
                CallQtstatuFile()
                CallOdstatuFile()
            End If
        End If
        If CaseType = "HKS" Then
            ExpBrarorexA.WorkSheetBase()
            Mdb9 = OperDir & "WORKSHEET.MDB;"
            SqlString9 = "TABLE1"
            Conn9 = CreateObject("ADODB.Connection")
            Rs9 = CreateObject("ADODB.Recordset")
            Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs9.CursorLocation = CursorLocationEnum.adUseServer
            Rs9.Index = "ITMREC"
            Rs9.Open(SqlString9, Conn9, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp9 = "Y"
            ' An empty worksheet gives WksRec 0. Otherwise the last record under the ITMREC index
            ' supplies the highest item number before the index is switched to NBRFCTY.
            If Rs9.EOF Or Rs9.BOF Then
                WksRec = 0
            Else
                Rs9.MoveLast()
                WksRec = Rs9.Fields("ITMREC").Value
                Rs9.Requery()
                Rs9.Index = "NBRFCTY"
            End If
        End If
        MAMT = 0
        MMM = 0
        MMTGW = 0
        ' The loop runs only when Rs1 had records, and TPiQtItemQty serves as its renumbering
        ' countdown.
        If TPiQtItemQty > 0 Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveFirst()
            ' This walks from the lowest ITMREC up to the last.
            Do While Not (Rs1.EOF)

                Text = "計算金額材積重量中, 請稍待 !!!!!!!!"
                For I As Double = 0 To Rs1.Fields.Count - 1
                    ' Type 200 is the ADO varchar type, so null text fields become empty strings
                    ' and null fields of any other type become 0; each fix is saved at once.
                    If IsDBNull(Rs1.Fields(I).Value) Then
                        If Rs1.Fields(I).Type = 200 Then
                            Rs1.Fields(I).Value = ""
                        Else
                            Rs1.Fields(I).Value = 0
                        End If
                        Rs1.Update()
                    End If
                Next

                ' Only when MPUMK is blank and the numbering has gaps, the forward walk renumbers
                ' ITMREC from 1 upward, so the order is kept and the items end up
                ' numbered 1 to N. For example, ITMREC 2, 5, 9 become 1, 2, 3.
                If IsDBNull(MPUMK) Or Trim(MPUMK) = "" Then
                    If Piqtrecequal = "N" Then
                        Rs1.Fields("ITMREC").Value = Rs1.RecordCount - TPiQtItemQty + 1
                        Rs1.Update()
                        TPiQtItemQty = TPiQtItemQty - 1
                    End If
                End If
                ' With a blank FCTY the row is always reset to LocUseDolr at rate 1. With FCTY
                ' set, those defaults apply only when CSTDLR is blank or 0.
                If Trim(Rs1.Fields("FCTY").Value) <> "" Then
                    If Trim(Rs1.Fields("CSTDLR").Value) = "" Or Trim(Rs1.Fields("CSTDLR").Value) = "0" Then
                        Rs1.Fields("CSTDLR").Value = LocUseDolr
                        Rs1.Fields("CRUSD").Value = 1
                    End If
                Else
                    Rs1.Fields("CRUSD").Value = 1
                    Rs1.Fields("CSTDLR").Value = LocUseDolr
                End If
                ' A blank or 0 CFTCBM defaults to 1 before the volume total reads it.
                If Trim(Rs1.Fields("CFTCBM").Value) = "" Or Trim(Rs1.Fields("CFTCBM").Value) = "0" Then Rs1.Fields("CFTCBM").Value = "1"
                Rs1.Update()
                MAMT = MAMT + Rs1.Fields("QTY").Value * Rs1.Fields("QUP").Value
                ' When FRTCAC is 2, lines with CFTCBM 1 are converted by CftToCbmRate and
                ' everything is rounded to 4 places. Otherwise, lines with CFTCBM 2 are converted
                ' by CbmToCftRate and everything is rounded to 2 places. Rounding is done per line
                ' before summing; for example, QTY 10 and MEA 2.5 with no conversion add 25.00.
                If FRTCAC = "2" Then
                    If Trim(Rs1.Fields("CFTCBM").Value) = "1" Then
                        MMM = MMM + (Math.Round(((Rs1.Fields("QTY").Value) * (Rs1.Fields("MEA").Value) * (CftToCbmRate)), 4))
                    Else
                        MMM = MMM + (Math.Round(((Rs1.Fields("QTY").Value) * (Rs1.Fields("MEA").Value)), 4))
                    End If
                Else
                    If Trim(Rs1.Fields("CFTCBM").Value) = "2" Then
                        MMM = MMM + (Math.Round(((Rs1.Fields("QTY").Value) * (Rs1.Fields("MEA").Value) * (CbmToCftRate)), 2))
                    Else
                        MMM = MMM + (Math.Round(((Rs1.Fields("QTY").Value) * (Rs1.Fields("MEA").Value)), 2))
                    End If
                End If

                ' Gross weight per line is QTY times GW divided by QNTY, rounded to 2 places; for
                ' example, QTY 100, GW 12 and QNTY 24 add 50. Lines with QNTY 0 or less add
                ' nothing, which avoids dividing by zero.
                If Not IsDBNull(Rs1.Fields("QNTY").Value) And Rs1.Fields("QNTY").Value > 0 Then
                    MMTGW = MMTGW + Math.Round(((Rs1.Fields("QTY").Value * Rs1.Fields("GW").Value) / Rs1.Fields("QNTY").Value), 2)
                Else
                    MMTGW = MMTGW + 0
                End If
                Rs1.MoveNext()
            Loop
            ' The loop leaves the cursor at EOF, so it is put back on the last record.
            Rs1.MoveLast()
        Else

        End If

        ' Add modes go straight to LOdrQtNbrAdd with Para2 set to AD.
        If Para = "ODAD" Or Para = "QTAD" Then
            Para2 = "AD"
            LOdrQtNbrAdd()
        End If
        If Para = "ODAM" Or Para = "QTAM" Then
            ' An amend with existing items sets the show state for column 8 and lists the items
            ' through LodrQtItemShow. An amend on an empty file is turned into the matching add
            ' mode and goes to LOdrQtNbrAdd instead.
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
                OperMode = "AM"
                Para2 = "AM"
                CSDO = ""
                ALLDO = ""
                LodrQtItemShow()

            Else
                If Para = "QTAM" Then Para = "QTAD"
                If Para = "ODAM" Then Para = "ODAD"
                CSDO = ""
                ALLDO = ""
                LOdrQtNbrAdd()
            End If
        End If
    End Sub
End Class
