' Copies packing figures from the current Rs1 row into Rs5 and into a per-factory Access table,
' and rebuilds the shipped quantities of one Rs5 row for packing number PKNO. Rs5PiBqtyRenew first
' takes every PKNO slot quantity out of PSHQTY. It then walks Rs1 for rows matching PINO and RECN
' and adds each row's Q back into PSHQTY and into a PKNO slot among the ten PKnn/BQnn pairs,
' recomputing TSHQTY. Rs1, Rs5 and the form-level values PKNO, PINO, RECN and PKREC are shared
' throughout. At the end both recordsets are requeried and repositioned on PKREC and RECN.
Partial Public Class PkStmOneScreen2
    Inherits System.Windows.Forms.Form

    Public Sub DoStdPkgToPiFcty()
        Rs5.Fields("NW").Value = Rs1.Fields("NW").Value
        Rs5.Fields("GW").Value = Rs1.Fields("GW").Value
        Rs5.Fields("QNTY").Value = Rs1.Fields("SQ").Value
        Rs5.Fields("PACK").Value = Rs1.Fields("MEA").Value
        ' MEA is stored per unit, rounded to four places; for example MEA 10 with SQ 3 gives
        ' 3.3333.
        Rs5.Fields("MEA").Value = Math.Round(Rs1.Fields("MEA").Value / Rs1.Fields("SQ").Value, 4)
        Rs5.Update()
        ' The factory copy runs only when FCTY is non-blank, and MFA holds that factory code until
        ' it is cleared at the end.
        If Trim(Rs1.Fields("FCTY").Value) <> "" Then
            MFA = Rs1.Fields("FCTY").Value
            AdoFctyFile()
            Conn8 = New ADODB.Connection
            Rs8 = New ADODB.Recordset
            ' The path ends in a semicolon so it can be spliced straight into the connection
            ' string ahead of the password clause.
            Mdb8 = OFctyDir & MFA & ".MDB" & ";"
            Conn8.Open(("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";"))
            Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            SqlString8 = "TABLE1"
            ' Seek needs a named index and a server-side cursor with a table-direct open (options
            ' 1, 3 and 512 are keyset, optimistic and adCmdTableDirect).
            Rs8.Index = "NBR"
            Rs8.Open(SqlString8, Conn8, 1, 3, 512)
            ' RsOp8 reads "Y" while Rs8 is open and goes back to "N" once it is closed.
            RsOp8 = "Y"
            Rs8.Seek(Rs1.Fields("NBR").Value)
            ' When no row has this NBR, the factory table is left unchanged.
            If Not Rs8.EOF Then
                Rs8.Fields("QNTY").Value = Rs1.Fields("SQ").Value
                Rs8.Fields("PACK").Value = Rs1.Fields("MEA").Value
                Rs8.Fields("NW").Value = Rs1.Fields("NW").Value
                Rs8.Fields("GW").Value = Rs1.Fields("GW").Value
                Rs8.Fields("MEA").Value = Math.Round(Rs1.Fields("MEA").Value / Rs1.Fields("SQ").Value, 4)
                Rs8.Update()
            End If
            Rs8.Close()
            Conn8.Close()
            RsOp8 = "N"
            MFA = ""
        End If
    End Sub

    ''' <summary>
    ''' Returns "" for Nothing or DBNull and trimmed text otherwise, so the slot comparisons below
    ''' never meet a null.
    ''' </summary>
    Private Function PkText(ByVal V As Object) As String
        If V Is Nothing OrElse IsDBNull(V) Then Return ""
        Return Trim(CStr(V))
    End Function

    Public Sub Rs5PiBqtyRenew()
        ' Without a current Rs1 row the method does nothing.
        If Rs1.EOF = False And Rs1.BOF = False Then
            Text = (" *********  檢查 " & PINO & "  在  " & PKNO & " 中的數量 ************")
            ChkPknoInPi()
            If PkText(Rs5.Fields("PK01").Value) = Trim(PKNO) Or PkText(Rs5.Fields("PK02").Value) = Trim(PKNO) Or PkText(Rs5.Fields("PK03").Value) = Trim(PKNO) Or PkText(Rs5.Fields("PK04").Value) = Trim(PKNO) Or PkText(Rs5.Fields("PK05").Value) = Trim(PKNO) Or PkText(Rs5.Fields("PK06").Value) = Trim(PKNO) Or PkText(Rs5.Fields("PK07").Value) = Trim(PKNO) Or PkText(Rs5.Fields("PK08").Value) = Trim(PKNO) Or PkText(Rs5.Fields("PK09").Value) = Trim(PKNO) Or PkText(Rs5.Fields("PK10").Value) = Trim(PKNO) Then
                ' A matching slot's quantity leaves PSHQTY and the slot is zeroed but keeps its PK
                ' name. For example, PSHQTY 100 with BQ03 30 gives 70 and 0.
                If PkText(Rs5.Fields("PK01").Value) = Trim(PKNO) Then Rs5.Fields("PSHQTY").Value = Rs5.Fields("PSHQTY").Value - Rs5.Fields("BQ01").Value : Rs5.Fields("BQ01").Value = 0
                If PkText(Rs5.Fields("PK02").Value) = Trim(PKNO) Then Rs5.Fields("PSHQTY").Value = Rs5.Fields("PSHQTY").Value - Rs5.Fields("BQ02").Value : Rs5.Fields("BQ02").Value = 0
                If PkText(Rs5.Fields("PK03").Value) = Trim(PKNO) Then Rs5.Fields("PSHQTY").Value = Rs5.Fields("PSHQTY").Value - Rs5.Fields("BQ03").Value : Rs5.Fields("BQ03").Value = 0
                If PkText(Rs5.Fields("PK04").Value) = Trim(PKNO) Then Rs5.Fields("PSHQTY").Value = Rs5.Fields("PSHQTY").Value - Rs5.Fields("BQ04").Value : Rs5.Fields("BQ04").Value = 0
                If PkText(Rs5.Fields("PK05").Value) = Trim(PKNO) Then Rs5.Fields("PSHQTY").Value = Rs5.Fields("PSHQTY").Value - Rs5.Fields("BQ05").Value : Rs5.Fields("BQ05").Value = 0
                If PkText(Rs5.Fields("PK06").Value) = Trim(PKNO) Then Rs5.Fields("PSHQTY").Value = Rs5.Fields("PSHQTY").Value - Rs5.Fields("BQ06").Value : Rs5.Fields("BQ06").Value = 0
                If PkText(Rs5.Fields("PK07").Value) = Trim(PKNO) Then Rs5.Fields("PSHQTY").Value = Rs5.Fields("PSHQTY").Value - Rs5.Fields("BQ07").Value : Rs5.Fields("BQ07").Value = 0
                If PkText(Rs5.Fields("PK08").Value) = Trim(PKNO) Then Rs5.Fields("PSHQTY").Value = Rs5.Fields("PSHQTY").Value - Rs5.Fields("BQ08").Value : Rs5.Fields("BQ08").Value = 0
                If PkText(Rs5.Fields("PK09").Value) = Trim(PKNO) Then Rs5.Fields("PSHQTY").Value = Rs5.Fields("PSHQTY").Value - Rs5.Fields("BQ09").Value : Rs5.Fields("BQ09").Value = 0
                If PkText(Rs5.Fields("PK10").Value) = Trim(PKNO) Then Rs5.Fields("PSHQTY").Value = Rs5.Fields("PSHQTY").Value - Rs5.Fields("BQ10").Value : Rs5.Fields("BQ10").Value = 0
                Rs5.Update()
                ' TSHQTY is always the sum of the ten BQ slots.
                Rs5.Fields("TSHQTY").Value = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
                Rs5.Update()
            End If
            ' Rs1 is requeried and walked in ITMREC order from its first row.
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveFirst()
            Do While Not Rs1.EOF
                ' Only rows of this PI and record number add quantity.
                If Rs1.Fields("PIODNB").Value = PINO And Rs1.Fields("RCN").Value = RECN Then
                    Dim MTQ As Double
                    If Rs1.Fields("Q").Value <> 0 Then MTQ = Rs1.Fields("Q").Value Else MTQ = 0
                    Rs5.Requery()
                    Rs5.Index = "ITMREC"
                    ' Rs5 is requeried and sought again for each matching Rs1 row; 1 is
                    ' adSeekFirstEQ.
                    Rs5.Seek(CDbl(RECN), 1)
                    If Not Rs5.EOF Then
                        Rs5.Fields("PSHQTY").Value = Rs5.Fields("PSHQTY").Value + MTQ
                        Rs5.Fields("PKNO").Value = PKNO
                        VOTP1 = "N"
                        Dim DK As Integer
                        ' Slots are scanned in order. The first filled slot equal to PKNO gets MTQ
                        ' added, while a blank slot met before any match receives PKNO and MTQ,
                        ' and DK = 11 ends the loop. For example, with PK01 "A" and PK02 blank,
                        ' PKNO "B" lands in slot 2. If all ten slots hold other numbers, MTQ
                        ' reaches PSHQTY only.
                        For DK = 1 To 10
                            OTEXPN = "PK" & Format(DK, "00")
                            BB = "BQ" & Format(DK, "00")
                            If IsDBNull(Rs5.Fields(OTEXPN).Value) = False And Trim(Rs5.Fields(OTEXPN).Value) <> "" Then
                                If Rs5.Fields(OTEXPN).Value = PKNO Then
                                    VOTP1 = "Y"
                                    Rs5.Fields(BB).Value = Rs5.Fields(BB).Value + MTQ
                                    DK = 11 : End If
                            Else
                                If VOTP1 = "N" Then
                                    Rs5.Fields(OTEXPN).Value = PKNO
                                    Rs5.Fields(BB).Value = MTQ
                                    DK = 11
                                End If
                            End If
                        Next
                        Rs5.Fields("TSHQTY").Value = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
                        Rs5.Update()
                    End If
                End If
                Rs1.MoveNext()
            Loop
            ' Leaves Rs1 on PKREC and Rs5 on RECN for the caller.
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.Seek(PKREC)
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(RECN)
        End If
    End Sub
End Class
