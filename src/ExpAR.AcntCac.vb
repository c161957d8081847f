' Builds per-PI account rows for the export AR process. After confirming that PINO2 exists in
' Rs11, it walks Rs4 in PINOSRCN order and sums rounded unit price times shipped quantity for each
' run of rows sharing a PINO. On each change of PINO, or at the end of Rs4, it flushes that group:
' it opens Rs6, runs CacS1, then finds or creates matching rows in Rs5, Rs12 and Rs13 and runs the
' CacS/CacSAR routines on them. Net, tax and total amounts accumulate across groups, and the
' cumulative total is written back to all three rows. ARBalance then runs and, for PRTFORM "CAC",
' the form shows a panel, prints, or closes its recordsets and returns to EXPALL.
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ExpModule1
Imports PELNEREX.ARMOD
Imports PELNEREX.ExpTableStru
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form
    Sub AcntCac()
        ' The three running totals must start at zero because every flushed group adds to them and
        ' the total is stored as a cumulative value.
        AllNetAmt = 0 : AllTaxAmt = 0 : AllTtlAmt = 0
        OpenRs8() : OpenRs9() : OpenRs11()
        MTN = "D"
        OpenTemOdracnt()
        RS5delete()
        Rs11.Requery()
        Rs11.Index = "PINUMBER"
        ' When Rs11 is empty, LASTMFA keeps whatever value it already had; otherwise it takes the
        ' TLE of the last record in PINUMBER order.
        If Rs11.EOF And Rs11.EOF = True Then
        Else : Rs11.MoveLast() : LASTMFA = Rs11("TLE").Value
        End If
        Rs4.Requery()
        Rs4.Index = "PINOSRCN"
        ' SAMT is the per-group amount accumulator and is cleared again each time a group is
        ' flushed.
        Rs4.MoveFirst() : SAMT = 0 : MADOPIMORETLE = ""
        ' The second Seek argument 1 is ADO's adSeekFirstEQ, so the cursor lands on the first
        ' exact match or ends at EOF when PINO2 has no Rs11 record.
        Rs11.Requery() : Rs11.Index = "PINUMBER" : Rs11.Seek(PINO2, 1)
        If Rs11.EOF = False Then
            MADOPIMORETLE = Rs11("TLE").Value
            OpenRS12()
            OpenRS13()
            ' OFA, OPKPI and OPKBT hold the first Rs4 row's values as the "previous" group keys,
            ' with blank or null fields treated as empty strings.
            If IsDBNull(Rs4("FCTY").Value) = False AndAlso Trim(Rs4("FCTY").Value) <> "" Then
                OFA = Rs4("FCTY").Value
            Else
                OFA = ""
            End If
            If IsDBNull(Rs4("PINO").Value) = False AndAlso Trim(Rs4("PINO").Value) <> "" Then
                OPKPI = Rs4("PINO").Value
            Else
                OPKPI = ""
            End If
            If IsDBNull(Rs4("PKNO").Value) = False AndAlso Trim(Rs4("PKNO").Value) <> "" Then
                OPKBT = Rs4("PKNO").Value
            Else
                OPKBT = ""
            End If
            ' RsOp6 = "N" means Rs6 is not open; a flush opens it only in that state and resets
            ' the flag to "N" after closing it.
            RsOp6 = "N"
            Do While Not Rs4.EOF
                If IsDBNull(Rs4("FCTY").Value) = False AndAlso Trim(Rs4("FCTY").Value) <> "" Then
                    MFA = Rs4("FCTY").Value
                Else
                    MFA = ""
                End If
                ' ACFA follows the group's factory OFA, not the current row's MFA, and uses "NONE"
                ' when OFA is empty.
                If OFA = "" Then
                    ACFA = "NONE"
                Else
                    ACFA = OFA
                End If
                If IsDBNull(Rs4("PINO").Value) = False AndAlso Trim(Rs4("PINO").Value) <> "" Then
                    PKPI = Rs4("PINO").Value
                Else
                    PKPI = ""
                End If
                ' A row whose PINO matches the current group is added to SAMT and consumed; a row
                ' with a different PINO is left unconsumed so the flush happens first.
                If PKPI = OPKPI Then
                    ' QUP is rounded to three decimals before multiplying, e.g. QUP 1.23456
                    ' becomes "1.235", and with PSHQTY 10 it adds 12.35 to SAMT.
                    SAMT = SAMT + CDbl(Format(Rs4("QUP").Value, "#####0.000")) * Rs4("PSHQTY").Value
                    Rs4.MoveNext()
                    ' Reaching EOF right after consuming a row means the last group is complete
                    ' and has to be flushed here, because the loop will not run again.
                    If Rs4.EOF = True Then
                        If RsOp6 = "N" Then
                            If Trim(OPKPI) <> "" Then
                                ' PINO2 is repointed at the group's PI so that OpenRs6 works on
                                ' the group being flushed; the Rs11 check above used its earlier
                                ' value.
                                PINO2 = OPKPI
                                OpenRs6()
                            End If
                        End If
                        CacS1()
                        Rs5.Requery() : Rs5.Index = "PINUMBER"
                        Rs5.Seek(New Object() {OPKPI}, 1)
                        ' With no Rs5 row for this PI, Rs13 decides the source of UNINVAMTARFOUR:
                        ' an existing Rs13 row supplies it, otherwise MAdoOdrAcntARITEMREC8 does,
                        ' after RS13RS5RS17Compare has run.
                        If Rs5.EOF = True Then
                            Rs13.Requery() : Rs13.Index = "PKNOPIODR"
                            Rs13.Seek(New Object() {PKNO, OPKPI, OPKPI}, 1)
                            If Rs13.EOF = True Then
                                MAdoOdrAcntAR8ARDATE = MAdoOdrAcntARARDate
                                RS13RS5RS17Compare()
                                Rs5.AddNew()
                                ' Field type 202 is ADO adVarWChar, so string columns start blank
                                ' and every other column starts at zero before the real values are
                                ' written.
                                For j As Integer = 0 To Rs5.Fields.Count - 1
                                    If Rs5.Fields(j).Type = 202 Then
                                        Rs5(j).Value = ""
                                    Else
                                        Rs5(j).Value = 0
                                    End If
                                Next
                                ' ITMREC is numbered from the recordset's current count; Rs12 and
                                ' Rs13 later copy this same number so the three rows stay linked.
                                Rs5("ITMREC").Value = Rs5.RecordCount + 1
                                Rs5.Update()
                                ' Format "0000" pads to four digits, e.g. 7 becomes "0007".
                                Rs5("UNINVAMTARFOUR").Value = Trim(Format(MAdoOdrAcntARITEMREC8, "0000"))
                                Rs5.Update()
                                ' New rows go through CacS3 while existing or Rs13-backed rows go
                                ' through CacS2, and Rs12/Rs13 below split the same way between
                                ' CacSAR3/CacSAR2 and CacSAR13/CacSAR12.
                                CacS3()
                            Else
                                Rs5.AddNew()
                                For j As Integer = 0 To Rs5.Fields.Count - 1
                                    If Rs5.Fields(j).Type = 202 Then
                                        Rs5(j).Value = ""
                                    Else
                                        Rs5(j).Value = 0
                                    End If
                                Next
                                Rs5("ITMREC").Value = Rs5.RecordCount + 1
                                Rs5.Update()
                                Rs5("UNINVAMTARFOUR").Value = Trim(Format(Rs13("UNINVAMTARFOUR").Value, "0000"))
                                Rs5.Update()
                                CacS2()
                            End If
                        Else
                            CacS2()
                        End If
                        Rs12.Requery()
                        Rs12.Index = "PKNOPIODR"
                        ' The key repeats OPKPI to fill both PI parts of the three-part PKNOPIODR
                        ' index.
                        Rs12.Seek(New Object() {PKNO, OPKPI, OPKPI}, 1)
                        If Rs12.EOF = True Then
                            Rs12.AddNew()
                            For j As Integer = 0 To Rs12.Fields.Count - 1
                                If Rs12.Fields(j).Type = 202 Then
                                    Rs12(j).Value = ""
                                Else
                                    Rs12(j).Value = 0
                                End If
                            Next
                            Rs12("ITMREC").Value = Rs5("ITMREC").Value
                            Rs12.Update()
                            Rs12("UNINVAMTARFOUR").Value = Trim(Format(MAdoOdrAcntARITEMREC8, "0000"))
                            Rs12.Update()
                            CacSAR3()
                        Else
                            CacSAR2()
                        End If
                        Rs13.Requery()
                        Rs13.Index = "PKNOPIODR"
                        Rs13.Seek(New Object() {PKNO, OPKPI, OPKPI}, 1)
                        If Rs13.EOF = True Then
                            Rs13.AddNew()
                            For j As Integer = 0 To Rs13.Fields.Count - 1
                                If Rs13.Fields(j).Type = 202 Then
                                    Rs13(j).Value = ""
                                Else
                                    Rs13(j).Value = 0
                                End If
                            Next
                            Rs13("ITMREC").Value = Rs5("ITMREC").Value
                            Rs13.Update()
                            Rs13("UNINVAMTARFOUR").Value = Trim(Format(MAdoOdrAcntARITEMREC8, "0000"))
                            Rs13.Update()
                            CacSAR13()
                        Else
                            CacSAR12()
                        End If
                        ' The totals accumulate in group order, e.g. groups with UNINVAMT 100 and
                        ' then 50 store UNINVAMTAR 100 and then 150.
                        AllNetAmt = AllNetAmt + Rs5("UNNETAMT").Value
                        AllTaxAmt = AllTaxAmt + Rs5("UNTAXAMT").Value
                        AllTtlAmt = AllTtlAmt + Rs5("UNINVAMT").Value
                        Rs5("UNINVAMTAR").Value = AllTtlAmt
                        Rs5.Update()
                        Rs12("UNINVAMTAR").Value = AllTtlAmt
                        Rs12.Update()
                        Rs13("UNINVAMTAR").Value = AllTtlAmt
                        Rs13.Update()
                        Rs6.Close()
                        ' Conn6 is closed only outside the LOCAL and AZURE modes; Rs6 is closed in
                        ' every mode.
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn6.Close()
                        ' MoveLast followed by MoveNext leaves Rs4 at EOF so that the Do While
                        ' condition ends the loop.
                        RsOp6 = "N" : Rs4.MoveLast()
                        Rs4.MoveNext()
                    End If
                Else
                    ' This branch flushes the previous group, OPKPI, while Rs4 still sits on the
                    ' first row of the next group.
                    If RsOp6 = "N" Then
                        If Trim(OPKPI) <> "" Then
                            PINO2 = OPKPI
                            OpenRs6()
                        End If
                    End If
                    CacS1()
                    Rs5.Requery() : Rs5.Index = "PINUMBER"
                    Rs5.Seek(New Object() {OPKPI}, 1)
                    If Rs5.EOF = True Then
                        MAdoOdrAcntAR8ARDATE = MAdoOdrAcntARARDate
                        RS13RS5RS17Compare()
                        Rs5.AddNew()
                        For j As Integer = 0 To Rs5.Fields.Count - 1
                            If Rs5.Fields(j).Type = 202 Then
                                Rs5(j).Value = ""
                            Else
                                Rs5(j).Value = 0
                            End If
                        Next
                        Rs5("ITMREC").Value = Rs5.RecordCount + 1
                        Rs5.Update()
                        Rs5("UNINVAMTARFOUR").Value = Trim(Format(MAdoOdrAcntARITEMREC8, "0000"))
                        Rs5.Update()
                        CacS3()
                    Else
                        CacS2()
                    End If
                    Rs12.Requery()
                    ' The Rs12 and Rs13 lookups in this branch use the PKNOPI index with the same
                    ' three-part key.
                    Rs12.Index = "PKNOPI"
                    Rs12.Seek(New Object() {PKNO, OPKPI, OPKPI}, 1)
                    If Rs12.EOF = True Then
                        Rs12.AddNew()
                        For j As Integer = 0 To Rs12.Fields.Count - 1
                            If Rs12.Fields(j).Type = 202 Then
                                Rs12(j).Value = ""
                            Else
                                Rs12(j).Value = 0
                            End If
                        Next
                        Rs12("ITMREC").Value = Rs5("ITMREC").Value
                        Rs12.Update()
                        Rs12("UNINVAMTARFOUR").Value = Trim(Format(MAdoOdrAcntARITEMREC8, "0000"))
                        Rs12.Update()
                        CacSAR3()
                    Else
                        CacSAR2()
                    End If
                    Rs13.Requery()
                    Rs13.Index = "PKNOPI"
                    Rs13.Seek(New Object() {PKNO, OPKPI, OPKPI}, 1)
                    If Rs13.EOF = True Then
                        Rs13.AddNew()
                        For j As Integer = 0 To Rs13.Fields.Count - 1
                            If Rs13.Fields(j).Type = 202 Then
                                Rs13(j).Value = ""
                            Else
                                Rs13(j).Value = 0
                            End If
                        Next
                        Rs13("ITMREC").Value = Rs5("ITMREC").Value
                        Rs13.Update()
                        Rs13("UNINVAMTARFOUR").Value = Trim(Format(MAdoOdrAcntARITEMREC8, "0000"))
                        Rs13.Update()
                        CacSAR13()
                    Else
                        CacSAR12()
                    End If
                    Rs6.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn6.Close()
                    RsOp6 = "N"
                    AllNetAmt = AllNetAmt + Rs5("UNNETAMT").Value
                    AllTaxAmt = AllTaxAmt + Rs5("UNTAXAMT").Value
                    AllTtlAmt = AllTtlAmt + Rs5("UNINVAMT").Value
                    Rs5("UNINVAMTAR").Value = AllTtlAmt
                    Rs5.Update()
                    Rs12("UNINVAMTAR").Value = AllTtlAmt
                    Rs12.Update()
                    Rs13("UNINVAMTAR").Value = AllTtlAmt
                    Rs13.Update()
                    ' Resetting SAMT and taking the new group's keys from the unconsumed row lets
                    ' the next iteration count that row in the new group.
                    SAMT = 0 : OFA = If(IsDBNull(Rs4.Fields("FCTY").Value) OrElse Trim(Rs4.Fields("FCTY").Value) = "", "", Rs4.Fields("FCTY").Value)
                    OPKPI = If(IsDBNull(Rs4.Fields("PINO").Value) OrElse Trim(Rs4.Fields("PINO").Value) = "", "", Rs4.Fields("PINO").Value)
                End If
            Loop
            ' ARBalance runs once, after every group has been flushed and the totals are final.
            ARBalance()
            If PRTFORM = "CAC" Then
                PanHide()
                ' IOON and PORN accept either upper- or lower-case Y.
                If Trim(IOON) = "Y" Or Trim(IOON) = "y" Then
                    Pan3()
                Else
                    If Trim(PORN) = "Y" Or Trim(PORN) = "y" Then
                        If CaseType = "HKS" Then
                            If Trim(ExpModule1.Text5(5).Text) = "3" Then
                            End If
                        Else
                            AmtPrt()
                        End If
                    Else
                        ' Each recordset is closed and its RsOp flag set to "N" so later code sees
                        ' it as not open; Conn1 is left open in LOCAL and AZURE modes.
                        Rs5.Close() : Conn5.Close()
                        RsOp5 = "N"
                        Rs4.Close() : Conn4.Close()
                        RsOp4 = "N"
                        Rs1.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()
                        RsOp1 = "N"
                        MsgBox("處理好了 !!!!")
                        CloseRsConn()
                        Me.Close() : EXPALL.Show()
                    End If
                End If
            End If
        Else
            ' Reached when PINO2 has no Rs11 record: a message is shown, MADOPIMORETLE is cleared
            ' and the form closes without touching any rows.
            MsgBox("進行此項作業前該PI至少必須於船務1->增修刪轉印->轉EXCEL-中進行一次轉INVOICE作業")
            MADOPIMORETLE = ""
            Me.Close() : EXPALL.Show()
        End If
    End Sub
End Class
