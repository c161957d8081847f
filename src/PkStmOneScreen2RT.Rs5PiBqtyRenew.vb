' Keeps packing-list quantities and package measurements in step between a packing-list recordset
' (Rs1), an invoice item recordset (Rs5) and, optionally, a per-factory Jet database.
' DoStdPkgToPiFcty copies weights, quantity and per-unit measurement from the current Rs1 row into
' the current Rs5 row and into the matching factory row. Rs5PiBqtyRenew first removes this packing
' list's earlier quantity from the item's ten PKnn/BQnn slots. It then re-adds each Rs1 line for
' the same invoice and record, and finally re-seeks both recordsets. Both routines rely on Rs1 and
' Rs5 already being positioned on the relevant records.
Imports ADODB
Partial Public Class PkStmOneScreen2RT
    Inherits System.Windows.Forms.Form
    Sub DoStdPkgToPiFcty()
        Rs5.Fields("NW").Value = Rs1.Fields("NW").Value
        Rs5.Fields("GW").Value = Rs1.Fields("GW").Value
        Rs5.Fields("QNTY").Value = Rs1.Fields("SQ").Value
        Rs5.Fields("PACK").Value = Rs1.Fields("MEA").Value
        ' Per-unit measurement is total MEA divided by quantity SQ, rounded to four places; e.g.
        ' MEA 12.5 with SQ 3 gives 4.1667.
        Rs5.Fields("MEA").Value = Math.Round(Rs1.Fields("MEA").Value / Rs1.Fields("SQ").Value, 4)  'DIV
        Rs5.Update()
        If Trim(Rs1.Fields("FCTY").Value) <> "" Then '預計將 裝入廠商的裝箱清單寫入資料
            MFA = Rs1.Fields("FCTY").Value
            Call AdoFctyFile()
            Conn8 = New ADODB.Connection
            Rs8 = New ADODB.Recordset
            ' Mdb8 ends with a semicolon, so the connection string below can append the password
            ' clause straight after the data source.
            Mdb8 = OFctyDir & MFA & ".MDB;"
            Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs8.CursorLocation = CursorLocationEnum.adUseServer
            SqlString8 = "TABLE1"
            ' Seek below needs a table opened directly with an index chosen; NBR is the key
            ' matched against Rs1's NBR.
            Rs8.Index = "NBR"
            Rs8.Open(SqlString8, Conn8, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            ' RsOp8 is "Y" only while the factory recordset is open, and is reset to "N" after it
            ' closes.
            RsOp8 = "Y"
            Rs8.Seek(Rs1.Fields("NBR").Value)
            ' When no factory row has this NBR, the factory file is left unchanged.
            If Rs8.EOF = False Then
                Rs8.Fields("QNTY").Value = Rs1.Fields("SQ").Value
                Rs8.Fields("PACK").Value = Rs1.Fields("MEA").Value
                Rs8.Fields("NW").Value = Rs1.Fields("NW").Value
                Rs8.Fields("GW").Value = Rs1.Fields("GW").Value
                Rs8.Fields("MEA").Value = Math.Round(Rs1.Fields("MEA").Value / Rs1.Fields("SQ").Value, 4)  'DIV
                Rs8.Update()
            End If
            Rs8.Close()
            Conn8.Close()
            RsOp8 = "N"
            ' MFA holds the factory code only while its file is in use.
            MFA = ""
        End If
    End Sub
    Sub Rs5PiBqtyRenew()
        ' Runs only when Rs1 sits on a record; otherwise nothing changes.
        If Rs1.EOF = False And Rs1.BOF = False Then
            Text = " *********  檢查 " & PINO & "  在  " & PKNO & " 中的數量 ************"
            Call ChkPknoInPi()
            ' PKnn fields hold packing-list numbers and the BQnn field with the same number holds
            ' that list's quantity for this item; both sides are trimmed here.
            If Trim(Rs5.Fields("PK01").Value) = Trim(PKNO) Or
               Trim(Rs5.Fields("PK02").Value) = Trim(PKNO) Or
               Trim(Rs5.Fields("PK03").Value) = Trim(PKNO) Or
               Trim(Rs5.Fields("PK04").Value) = Trim(PKNO) Or
               Trim(Rs5.Fields("PK05").Value) = Trim(PKNO) Or
               Trim(Rs5.Fields("PK06").Value) = Trim(PKNO) Or
               Trim(Rs5.Fields("PK07").Value) = Trim(PKNO) Or
               Trim(Rs5.Fields("PK08").Value) = Trim(PKNO) Or
               Trim(Rs5.Fields("PK09").Value) = Trim(PKNO) Or
               Trim(Rs5.Fields("PK10").Value) = Trim(PKNO) Then

                ' Each matching slot is zeroed so that the quantities re-added by the loop below
                ' are not counted twice.
                If Trim(Rs5.Fields("PK01").Value) = Trim(PKNO) Then Rs5.Fields("BQ01").Value = 0
                If Trim(Rs5.Fields("PK02").Value) = Trim(PKNO) Then Rs5.Fields("BQ02").Value = 0
                If Trim(Rs5.Fields("PK03").Value) = Trim(PKNO) Then Rs5.Fields("BQ03").Value = 0
                If Trim(Rs5.Fields("PK04").Value) = Trim(PKNO) Then Rs5.Fields("BQ04").Value = 0
                If Trim(Rs5.Fields("PK05").Value) = Trim(PKNO) Then Rs5.Fields("BQ05").Value = 0
                If Trim(Rs5.Fields("PK06").Value) = Trim(PKNO) Then Rs5.Fields("BQ06").Value = 0
                If Trim(Rs5.Fields("PK07").Value) = Trim(PKNO) Then Rs5.Fields("BQ07").Value = 0
                If Trim(Rs5.Fields("PK08").Value) = Trim(PKNO) Then Rs5.Fields("BQ08").Value = 0
                If Trim(Rs5.Fields("PK09").Value) = Trim(PKNO) Then Rs5.Fields("BQ09").Value = 0
                If Trim(Rs5.Fields("PK10").Value) = Trim(PKNO) Then Rs5.Fields("BQ10").Value = 0

                Rs5.Update()
                ' PSHQTY must change before TSHQTY is overwritten, since it subtracts the old slot
                ' total and adds the new one; e.g. PSHQTY 100 and TSHQTY 60, with this list's BQ01
                ' at 40 and BQ02 at 20, gives 100 - 60 + 20 = 60, and TSHQTY then becomes 20.
                Rs5.Fields("PSHQTY").Value = Rs5.Fields("PSHQTY").Value - Rs5.Fields("TSHQTY").Value + (Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value)
                Rs5.Fields("TSHQTY").Value = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
                Rs5.Update()
            End If
            ' Every Rs1 row is scanned, and only rows with this invoice number and record number
            ' add quantity.
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveFirst()
            Do While Rs1.EOF = False
                If Rs1.Fields("PIODNB").Value = PINO And Rs1.Fields("RCN").Value = RECN Then
                    Dim ADQTY As Double
                    If Rs1.Fields("Q").Value <> 0 Then
                        ADQTY = Rs1.Fields("Q").Value
                    Else
                        ADQTY = 0
                    End If
                    Rs5.Requery()
                    Rs5.Index = "ITMREC"
                    ' Rs5 is re-queried and re-sought for each contributing row, so every row's
                    ' quantity lands on item record RECN.
                    Rs5.Seek(CDbl(RECN))
                    If Rs5.EOF = False Then
                        Rs5.Fields("PSHQTY").Value = Rs5.Fields("PSHQTY").Value + ADQTY
                        Rs5.Fields("PKNO").Value = PKNO
                        VOTP1 = "N"
                        Dim DK As Integer
                        ' Adds ADQTY to the slot already holding PKNO, or writes PKNO and ADQTY
                        ' into the first empty slot met before any match; setting DK to 11 ends
                        ' the loop. If all ten slots hold other lists, ADQTY still goes into
                        ' PSHQTY but into no slot.
                        For DK = 1 To 10
                            OTEXPN = "PK" & Format(DK, "00")
                            BB = "BQ" & Format(DK, "00")
                            If IsDBNull(Rs5.Fields(OTEXPN).Value) = False AndAlso Trim(Rs5.Fields(OTEXPN).Value) <> "" Then
                                If Rs5.Fields(OTEXPN).Value = PKNO Then
                                    VOTP1 = "Y"
                                    Rs5.Fields(BB).Value = Rs5.Fields(BB).Value + ADQTY
                                    DK = 11
                                End If
                            Else
                                If VOTP1 = "N" Then
                                    Rs5.Fields(OTEXPN).Value = PKNO
                                    Rs5.Fields(BB).Value = ADQTY
                                    DK = 11
                                End If
                            End If
                        Next DK
                        ' TSHQTY is rebuilt from the slots, so it stays the sum of BQ01 through
                        ' BQ10.
                        Rs5.Fields("TSHQTY").Value = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
                        Rs5.Update()
                    End If
                End If
                Rs1.MoveNext()
            Loop
            ' Both recordsets are re-queried and re-sought so that Rs1 returns to PKREC and Rs5 to
            ' RECN for the caller.
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.Seek(PKREC)
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(RECN)
        End If
    End Sub
End Class
