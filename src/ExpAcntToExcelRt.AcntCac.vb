' Walks a temporary order table (Rs4), ordered by factory and PI number, and sums cost amounts for
' each factory/PI group. It writes one summary row per group into Rs5 and adds that row's totals
' to AllNetAmt, AllTaxAmt and AllTtlAmt. OFA and OPKPI hold the key of the group being summed. A
' key change flushes the group through OpenRs6 and CacS1, then CacS3 for a new Rs5 row or CacS2
' for an existing one. After the loop, a "CAC" print form goes on to InOutFee, to AmtPrt, or to a
' shutdown that closes the recordsets and returns to EXPALL.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports ADODB
Imports System.Deployment.Application

Partial Public Class ExpAcntToExcelRt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Running amounts for the current group, kept as class fields so they persist across loop
    ''' passes and are visible to the other members of the class.
    ''' </summary>
    Dim SAMT, SINSTKAMT, SOUTSTKAMT As Object

    Public Sub AcntCac()

        ' The totals restart at zero on each call and grow only by the UNNETAMT, UNTAXAMT and
        ' UNINVAMT of each flushed Rs5 row.
        AllNetAmt = 0
        AllTaxAmt = 0
        AllTtlAmt = 0

        Call OpenRs8()
        Call OpenRs9()
        ExpTableStru.MTN = "D"
        Call OpenTemOdracnt()
        Rs4.Requery()
        ' The FCTYPINO index keeps rows of one factory and PI number next to each other, which the
        ' group-change test in the loop relies on.
        Rs4.Index = "FCTYPINO"
        ' Reads the last factory before rewinding, only when Rs4 holds at least one row.
        SAMT = 0
        SINSTKAMT = 0
        SOUTSTKAMT = 0
        If Not (Rs4.BOF And Rs4.EOF) Then
            Rs4.MoveLast()
            If IsDBNull(Rs4.Fields("FCTY").Value) = False Then LASTMFA = Rs4.Fields("FCTY").Value Else LASTMFA = ""
            Rs4.MoveFirst()
            If IsDBNull(Rs4.Fields("FCTY").Value) = False AndAlso Trim(Rs4.Fields("FCTY").Value) <> "" Then
                OFA = Rs4.Fields("FCTY").Value
            Else
                OFA = ""
            End If
            If IsDBNull(Rs4.Fields("PINO").Value) = False AndAlso Trim(Rs4.Fields("PINO").Value) <> "" Then
                OPKPI = Rs4.Fields("PINO").Value
            Else
                OPKPI = ""
            End If
            If IsDBNull(Rs4.Fields("PKNO").Value) = False AndAlso Trim(Rs4.Fields("PKNO").Value) <> "" Then
                OPKBT = Rs4.Fields("PKNO").Value
            Else
                OPKBT = ""
            End If
        End If
        RsOp6 = "N"
        Me.Refresh()
        ' The loop works as a control break: a row whose key differs from OFA/OPKPI is not moved
        ' past; the previous group is flushed, the key moves to this row, and the next pass sums
        ' it.
        Do While Not Rs4.EOF
            If IsDBNull(Rs4.Fields("FCTY").Value) = False AndAlso Trim(Rs4.Fields("FCTY").Value) <> "" Then
                ExpTableStru.MFA = Rs4.Fields("FCTY").Value
            Else
                ExpTableStru.MFA = ""
            End If
            If OFA = "" Then
                ' When a flush happens, ACFA still holds the previous group's factory, because OFA
                ' is updated only after the flush; an empty factory is stored under "NONE".
                ACFA = "NONE"
            Else
                ACFA = OFA
            End If
            If IsDBNull(Rs4.Fields("PINO").Value) = False AndAlso Trim(Rs4.Fields("PINO").Value) <> "" Then
                PKPI = Rs4.Fields("PINO").Value
            Else
                PKPI = ""
            End If
            If ExpTableStru.MFA = OFA And PKPI = OPKPI Then

                If CaseType = "RT" Then
                    ' For RT the cost is rounded to three decimals first. Example: CST 2.5, PSHQTY
                    ' 10, PSTKQ 4 and STK 3 add 2.5*(14-3)=27.5 to SAMT, 10 to SINSTKAMT and 7.5
                    ' to SOUTSTKAMT.
                    SAMT = SAMT + (CDbl(Format(Rs4.Fields("CST").Value, "#####0.000")) * ((Rs4.Fields("PSHQTY").Value + Rs4.Fields("PSTKQ").Value) - Rs4.Fields("STK").Value))
                    SINSTKAMT = SINSTKAMT + (CDbl(Format(Rs4.Fields("CST").Value, "#####0.000")) * Rs4.Fields("PSTKQ").Value)
                    SOUTSTKAMT = SOUTSTKAMT + (CDbl(Format(Rs4.Fields("CST").Value, "#####0.000")) * Rs4.Fields("STK").Value)
                Else
                    ' Other case types sum only the rounded cost times the shipped quantity.
                    SAMT = SAMT + (CDbl(Format(Rs4.Fields("CST").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value)
                End If
                Rs4.MoveNext()
                ' The last row can never cause a key change, so the final group is flushed here.
                If Rs4.EOF Then
                    If RsOp6 = "N" Then
                        If Trim(OPKPI) <> "" Then
                            ExpTableStru.PINO2 = OPKPI
                            Call OpenRs6()
                        End If
                    End If
                    Call CacS1()
                    Rs5.Requery()
                    Rs5.Index = "CODEPINO"
                    Rs5.Seek(New Object() {ACFA, OPKPI}, 1) 'SeekEnum.adSeekFirstEQ
                    If Rs5.EOF Then
                        Rs5.AddNew()
                        For i = 0 To Rs5.Fields.Count - 1
                            ' Type 202 is ADO's variable-length Unicode string; text fields start
                            ' blank and all others start at zero before CacS3 fills the row.
                            If Rs5.Fields(i).Type = 202 Then
                                Rs5.Fields(i).Value = ""
                            Else
                                Rs5.Fields(i).Value = 0
                            End If
                        Next
                        ' ITMREC numbers the new row one past the current record count.
                        Rs5.Fields("ITMREC").Value = Rs5.RecordCount + 1
                        Rs5.Update()
                        Call CacS3()
                    Else
                        Call CacS2()
                    End If
                    AllNetAmt = AllNetAmt + Rs5.Fields("UNNETAMT").Value
                    AllTaxAmt = AllTaxAmt + Rs5.Fields("UNTAXAMT").Value
                    AllTtlAmt = AllTtlAmt + Rs5.Fields("UNINVAMT").Value
                    Rs6.Close()
                    Conn6.Close()
                    RsOp6 = "N"
                    ' Stepping past the last row sets EOF so the loop ends after this final flush.
                    Rs4.MoveLast()
                    Rs4.MoveNext()
                End If
            Else
                If RsOp6 = "N" Then
                    If Trim(OPKPI) <> "" Then
                        ExpTableStru.PINO2 = OPKPI
                        Call OpenRs6()
                    End If
                End If
                Call CacS1()
                Rs5.Requery()
                Rs5.Index = "CODEPINO"
                Rs5.Seek(New Object() {ACFA, OPKPI}, 1) 'SeekEnum.adSeekFirstEQ
                If Rs5.EOF Then
                    Rs5.AddNew()
                    For i = 0 To Rs5.Fields.Count - 1
                        If Rs5.Fields(i).Type = 202 Then
                            Rs5.Fields(i).Value = ""
                        Else
                            Rs5.Fields(i).Value = 0
                        End If
                    Next
                    Rs5.Fields("ITMREC").Value = Rs5.RecordCount + 1
                    Rs5.Update()
                    Call CacS3()
                Else
                    Call CacS2()
                End If
                Rs6.Close()
                Conn6.Close()
                RsOp6 = "N"
                AllNetAmt = AllNetAmt + Rs5.Fields("UNNETAMT").Value
                AllTaxAmt = AllTaxAmt + Rs5.Fields("UNTAXAMT").Value
                AllTtlAmt = AllTtlAmt + Rs5.Fields("UNINVAMT").Value
                ' The sums restart for the next group; the current row is still unconsumed and is
                ' added on the next pass.
                SAMT = 0
                SINSTKAMT = 0
                SOUTSTKAMT = 0
                OFA = ExpTableStru.MFA
                OPKPI = PKPI
            End If
        Loop
        ' Print forms other than "CAC" end the method here with nothing more done.
        If ExpTableStru.PRTFORM = "CAC" Then
            If Trim(IOON) = "Y" Or Trim(IOON) = "y" Then
                Call InOutFee()
            Else

                If Trim(PORN) = "Y" Or Trim(PORN) = "y" Then
                    If CaseType = "HKS" Then
                        ' For HKS with Text5(5) equal to "3", neither AmtPrt nor the shutdown
                        ' below runs.
                        If Trim(Text5(5).Text) = "3" Then
                        Else
                            Call AmtPrt()
                        End If
                    Else
                        Call AmtPrt()
                    End If
                Else
                    ' With neither flag set, the recordsets and connections are closed and their
                    ' open flags reset before the form closes and EXPALL is shown.
                    Rs5.Close()
                    Conn5.Close()
                    RsOp5 = "N"
                    Rs4.Close()
                    Conn4.Close()
                    RsOp4 = "N"
                    Rs1.Close()
                    Conn1.Close()
                    RsOp1 = "N"
                    MsgBox("處理好了 !!!! ")
                    CloseRsConn()
                    Me.Close()
                    EXPALL.Show()
                End If
            End If
        Else
        End If
    End Sub
End Class
