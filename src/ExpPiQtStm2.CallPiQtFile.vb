' Opens the item database for one PI or quotation number (chosen by Para), plus the customer,
' country and optional ALLGROUP and worksheet tables. It then walks every item row to fill blanks
' and total amount, volume and gross weight, and finally hands off to the add or modify routine.
' When GoVer is neither LOCAL nor AZURE, each table gets its own Jet connection with PSWD.
' Otherwise a database is created only if its file is missing, and every recordset opens over
' TempConn after CheckDbConnecting. The price-check modes QTPRC and PIPRC stop after counting
' items and call PiQtPrcChk.
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Running totals built in the item loop: MAMT is amount, MMM is volume and MMTGW is gross
    ''' weight. All three are reset to zero just before the loop.
    ''' </summary>
    Dim MAMT, MMM, MMTGW As Double
    Dim OperMode, CSDO, ALLDO As String
    ''' <summary>
    ''' Row count of Rs1 at open. When renumbering is needed, the loop decrements it as each row
    ''' receives its new ITMREC.
    ''' </summary>
    Dim TPiQtItemQty As Double
    ''' <summary>
    ''' Highest ITMREC in the worksheet table, or 0 when that table is empty. It is set only when
    ''' CaseType is HKS.
    ''' </summary>
    Dim WksRec As Double
    Dim PiQtItemTrn As Double
    ''' <summary>
    ''' Set to "Y" only when AUTODATA opens with no rows; nothing here sets it back.
    ''' </summary>
    Dim RsAutoNoRec
    Public Sub CallPiQtFile()
        If Not (GoVer = "LOCAL" Or GoVer = "AZURE") Then
            If Para = "ODAD" Or Para = "ODAM" Or Para = "PIPRC" Then
                AdoPiFile()
                ' The trailing semicolon lets the connection string append the Jet password option
                ' straight after Data Source.
                Mdb1 = OPIDIR & PINO & ".MDB;"
                SqlString1 = "TABLE1"
            End If

            If Para = "QTAD" Or Para = "QTAM" Or Para = "QTPRC" Then
                AdoQtFile()
                Mdb1 = OQtDir & PINO & ".MDB;"
                SqlString1 = "TABLE1"
            End If

            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' A client-side cursor over the whole table opened by name is what gives RecordCount a
            ' usable value further down.
            Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
        Else
            Me.Text = "系統開擋案 2"


            If Para = "ODAD" Or Para = "ODAM" Or Para = "PIPRC" Then
                TempMdb = OPIDIR & PINO & ".MDB"
                TempsqlStr = "TABLE1"

                ' Dir$ returns an empty string when the file is absent, so AdoPiFile runs here
                ' only to create a missing database.
                If Trim(Dir$(TempMdb)) = "" Then
                    AdoPiFile()
                End If
            End If

            If Para = "QTAD" Or Para = "QTAM" Or Para = "QTPRC" Then
                TempMdb = OQtDir & PINO & ".MDB"
                TempsqlStr = "TABLE1"
                If Trim(Dir$(TempMdb)) = "" Then
                    AdoQtFile()
                End If
            End If
            ' Rs1 then opens over TempConn, which CheckDbConnecting is relied on to prepare for
            ' TempMdb.
            CheckDbConnecting()
            Rs1 = New ADODB.Recordset
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"

            If Para = "ODAD" Or Para = "ODAM" Or Para = "PIPRC" Then
                ' A field count other than MPIZ means the file's layout doesn't match. The
                ' recordset is closed with RsOp1 set to "N", the file is rebuilt by AdoPiFile, and
                ' the table is reopened the same way.
                If Rs1.Fields.Count <> MPIZ Then
                    Me.Text = "系統重改資料庫 2"
                    Rs1.Close()
                    RsOp1 = "N"
                    AdoPiFile()
                    CheckDbConnecting()
                    Rs1 = New ADODB.Recordset
                    Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    RsOp1 = "Y"
                End If
            End If

            If Para = "QTAD" Or Para = "QTAM" Or Para = "QTPRC" Then
                ' Same layout check for quotation files, compared against MQTZ and rebuilt with
                ' AdoQtFile.
                If Rs1.Fields.Count <> MQTZ Then
                    Me.Text = "系統重改資料庫 2"
                    Rs1.Close()
                    RsOp1 = "N"
                    AdoQtFile()
                    CheckDbConnecting()
                    Rs1 = New ADODB.Recordset
                    Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    RsOp1 = "Y"
                End If
            End If
        End If

        TPiQtItemQty = Rs1.RecordCount
        If TPiQtItemQty > 0 Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveLast()
            ' The last ITMREC equals the row count when items are numbered without gaps. For
            ' example, 5 rows ending at 5 give "Y", while ending at 7 gives "N" and triggers
            ' renumbering in the loop. With no rows, Piqtrecequal keeps its previous value.
            If Rs1.Fields("ITMREC").Value = TPiQtItemQty Then
                Piqtrecequal = "Y"
            Else
                Piqtrecequal = "N"
            End If
        End If
        PiQtItemTrn = 1
        ' Price-check modes need only the item table, so the customer, country and status files
        ' are never opened for them.
        If Para = "QTPRC" Or Para = "PIPRC" Then
            PiQtPrcChk()
            Exit Sub
        End If

        If Not (GoVer = "LOCAL" Or GoVer = "AZURE") Then
            ' ALLGROUP's AUTODATA table is opened only when Cmd0Trn is "1".
            If Cmd0Trn = "1" Then
                AdoAllFile()
                MdbAuto = OperDir & "ALLGROUP.MDB;"
                ConnAuto = New ADODB.Connection
                RsAuto = New ADODB.Recordset
                ConnAuto.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbAuto & "Jet OLEDB:Database Password=" & PSWD & ";")
                RsAuto.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                SqlAuto = "AUTODATA"
                RsAuto.Open(SqlAuto, ConnAuto, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOpAuto = "Y"
                If RsAuto.EOF Or RsAuto.BOF Then
                    RsAutoNoRec = "Y"
                End If
            End If
            AdoCstmFile()
            Mdb3 = OCstmDir & MCSTM & ".MDB;"
            Conn3 = New ADODB.Connection
            Rs3 = New ADODB.Recordset
            Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb3 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            SqlString3 = "TABLE1"
            Rs3.Open(SqlString3, Conn3, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp3 = "Y"

            AdoCntyFile()
            Mdb4 = OCntyDir & MCNTY & ".MDB;"
            Conn4 = New ADODB.Connection
            Rs4 = New ADODB.Recordset
            Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            SqlString4 = "TABLE1"
            Rs4.Open(SqlString4, Conn4, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp4 = "Y"
        Else

            If Cmd0Trn = "1" Then
                TempMdb = OperDir & "ALLGROUP.MDB"
                TempsqlStr = "AUTODATA"
                Me.Text = "系統開擋案 3"
                If Trim(Dir$(TempMdb)) = "" Then
                    AdoAllFile()
                End If
                CheckDbConnecting()
                RsAuto = New ADODB.Recordset
                RsAuto.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                RsAuto.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOpAuto = "Y"
            End If

            TempMdb = OCstmDir & MCSTM & ".MDB"
            TempsqlStr = "TABLE1"
            Me.Text = "系統開擋案 4"
            If Trim(Dir$(TempMdb)) = "" Then
                AdoCstmFile()
            End If
            CheckDbConnecting()
            Rs3 = New ADODB.Recordset
            Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Rs3.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp3 = "Y"

            TempMdb = OCntyDir & MCNTY & ".MDB"
            TempsqlStr = "TABLE1"
            Me.Text = "系統開擋案 5"
            If Trim(Dir$(TempMdb)) = "" Then
                AdoCntyFile()
            End If
            CheckDbConnecting()
            Rs4 = New ADODB.Recordset
            Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Rs4.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp4 = "Y"

        End If

        ' Quotation and order status files are opened only on the non-local path and only when
        ' Cmd0Trn is "1".
        If Not (GoVer = "LOCAL" Or GoVer = "AZURE") Then
            If Cmd0Trn = "1" Then
                CallQtstatuFile()
                CallOdstatuFile()
            End If
        End If

        ' The worksheet table is opened only for the HKS case type.
        If CaseType = "HKS" Then
            Mdb9 = OperDir & "WORKSHEET.MDB;"
            SqlString9 = "TABLE1"
            Conn9 = CreateObject("ADODB.Connection")
            Rs9 = CreateObject("ADODB.Recordset")
            Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Rs9.Index = "ITMREC"
            Rs9.Open(SqlString9, Conn9, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp9 = "Y"
            If Rs9.RecordCount > 0 Then
                Rs9.MoveLast()
                WksRec = Rs9.Fields("ITMREC").Value
            Else
                WksRec = 0
            End If
            ' After reading the top ITMREC, the recordset is requeried and switched to the NBRFCTY
            ' index for later lookups.
            Rs9.Requery()
            Rs9.Index = "NBRFCTY"
        End If


        VOTP1 = ""
        MAMT = 0
        MMM = 0
        MMTGW = 0
        ' The loop walks from the highest ITMREC back to BOF, so each row is visited once in
        ' descending item order.
        If TPiQtItemQty > 0 Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveLast()
            Do Until Rs1.BOF
                Me.Text = "計算金額材積重量中, 請稍待 !!!!!!!!"
                Dim EFCount As Double
                ' Null fields are replaced so that the Trim calls and arithmetic below never meet
                ' DBNull. Type 200 (adVarChar) gets an empty string, and every other type gets 0,
                ' saved immediately.
                For EFCount = 0 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(EFCount).Value) Then
                        If Rs1.Fields(EFCount).Type = 200 Then
                            Rs1.Fields(EFCount).Value = ""
                        Else
                            Rs1.Fields(EFCount).Value = 0

                        End If
                        Rs1.Update()
                    End If
                Next

                ' Renumbering happens only when MPUMK is blank and numbering has gaps. Walking
                ' downward, each row takes the current count, which then drops by one. For
                ' example, rows 2, 5 and 9 become 1, 2 and 3.
                If IsDBNull(MPUMK) Or Trim(MPUMK) = "" Then
                    If Piqtrecequal = "N" Then
                        Rs1.Fields("ITMREC").Value = TPiQtItemQty
                        Rs1.Update()
                        TPiQtItemQty = TPiQtItemQty - 1
                    End If
                End If

                ' Rows with no FCTY always get the local currency and a rate of 1. Rows that have
                ' a FCTY get them only when CSTDLR is blank or "0".
                If Trim(Rs1.Fields("FCTY").Value) <> "" Then
                    If Trim(Rs1.Fields("CSTDLR").Value) = "" Or Trim(Rs1.Fields("CSTDLR").Value) = "0" Then
                        Rs1.Fields("CSTDLR").Value = LocUseDolr
                        Rs1.Fields("CRUSD").Value = 1
                    End If
                Else
                    Rs1.Fields("CRUSD").Value = 1
                    Rs1.Fields("CSTDLR").Value = LocUseDolr
                End If

                ' A blank or "0" unit flag defaults to "1" before volume is computed.
                If Trim(Rs1.Fields("CFTCBM").Value) = "" Or Trim(Rs1.Fields("CFTCBM").Value) = "0" Then
                    Rs1.Fields("CFTCBM").Value = "1"
                End If
                Rs1.Update()

                MAMT = MAMT + Rs1.Fields("QTY").Value * Rs1.Fields("QUP").Value

                ' With FRTCAC "2", volume is totalled at 4 decimals, and rows flagged "1" are
                ' converted by CftToCbmRate. Otherwise it is totalled at 2 decimals, and rows
                ' flagged "2" are converted by CbmToCftRate. Each row's product is rounded before
                ' it is added, so the total is a sum of rounded values.
                If FRTCAC = "2" Then
                    If Trim(Rs1.Fields("CFTCBM").Value) = "1" Then
                        MMM = MMM + Math.Round(Rs1.Fields("QTY").Value * Rs1.Fields("MEA").Value * CftToCbmRate, 4)
                    Else
                        MMM = MMM + Math.Round(Rs1.Fields("QTY").Value * Rs1.Fields("MEA").Value, 4)
                    End If
                Else
                    If Trim(Rs1.Fields("CFTCBM").Value) = "2" Then
                        MMM = MMM + Math.Round(Rs1.Fields("QTY").Value * Rs1.Fields("MEA").Value * CbmToCftRate, 2)
                    Else
                        MMM = MMM + Math.Round(Rs1.Fields("QTY").Value * Rs1.Fields("MEA").Value, 2)
                    End If
                End If
                ' Gross weight is GW per QNTY units, scaled by QTY. For example, QTY 100, GW 12
                ' and QNTY 24 add 50.00. Rows whose QNTY is null or not positive add nothing.
                If Not IsDBNull(Rs1.Fields("QNTY").Value) And Rs1.Fields("QNTY").Value > 0 Then
                    MMTGW = MMTGW + Math.Round(Rs1.Fields("QTY").Value * Rs1.Fields("GW").Value / Rs1.Fields("QNTY").Value, 2)
                Else
                    MMTGW = MMTGW + 0
                End If

                ' In order modes, VOTP1 becomes "NOTZERO" once any row has TSHQTY above zero and
                ' stays that way. In other modes it is cleared for each row.
                If Para = "ODAD" Or Para = "ODAM" Then
                    If Rs1.Fields("TSHQTY").Value > 0 Then
                        VOTP1 = "NOTZERO"
                    End If
                Else
                    VOTP1 = ""
                End If
                Rs1.MovePrevious()
            Loop
            ' The loop ends at BOF, so the cursor is moved back to the last item before the screen
            ' routines run.
            Rs1.MoveLast()
        Else

        End If
        ' Add modes go straight to number entry with all rows shown.
        If Para = "ODAD" Or Para = "QTAD" Then
            Para2 = "AD"
            TxtR1Show = "ALL"
            LOdrQtNbrAdd()
        End If

        ' Modify mode shows the existing items when there are any. An empty file falls back to the
        ' matching add mode instead.
        If Para = "ODAM" Or Para = "QTAM" Then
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
                If Para = "QTAM" Then
                    Para = "QTAD"
                End If
                If Para = "ODAM" Then
                    Para = "ODAD"
                End If
                CSDO = ""
                ALLDO = ""
                TxtR1Show = "ALL"
                LOdrQtNbrAdd()
            End If
        End If
    End Sub
End Class
