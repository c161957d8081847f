' Walks the temporary recordset Rs4 in FCTY-then-PINO order and sums rounded CST times PSHQTY into
' SAMT for each run of consecutive rows that share the same FCTY and PINO. When a run ends, one
' summary row is written for that PINO: Rs6 is opened for it and OpenFaAcnt is called, then the
' Rs7 row whose PKNO is blank or matches the run's PKNO is updated through CacS2, or a new one is
' appended through CacS3. The resulting Rs7 row is then copied into Rs5. OFA, OPKPI and OPKBT hold
' the key of the run being summed, while MFA and PKPI hold the current row's key, and all of them
' are form-level state that the Cac* helpers run against. After the loop, a PRTFORM of "CAC" sends
' control to fee handling, amount printing, or closing the recordsets and returning to EXPALL.
Imports ADODB

Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The three All*Amt totals start at zero and grow only when a new Rs7 row is appended through
    ''' CacS3, never when an existing row is updated through CacS2.
    ''' </summary>
    Public Sub AcntCacold()

        AllNetAmt = 0
        AllTaxAmt = 0
        AllTtlAmt = 0

        OpenRs8()
        OpenRs9()

        MTN = "D"

        Call OpenTemOdracnt()

        Rs4.Requery()

        ' The run-break logic below works only if rows sharing FCTY and PINO sit next to each
        ' other, so Rs4 must be walked through the FCTYPINO index after the Requery.
        Rs4.Index = "FCTYPINO"
        ' Fields are read right after MoveFirst, so Rs4 is expected to hold at least one row; the
        ' first row's FCTY, PINO and PKNO seed the first run's key, with null or blank values
        ' stored as empty strings.
        Rs4.MoveFirst()
        SAMT = 0
        If Not IsDBNull(Rs4.Fields("FCTY").Value) AndAlso Trim(Rs4.Fields("FCTY").Value) <> "" Then
            OFA = Rs4.Fields("FCTY").Value
        Else
            OFA = ""
        End If
        If Not IsDBNull(Rs4.Fields("PINO").Value) AndAlso Trim(Rs4.Fields("PINO").Value) <> "" Then
            OPKPI = Rs4.Fields("PINO").Value
        Else
            OPKPI = ""
        End If
        If Not IsDBNull(Rs4.Fields("PKNO").Value) AndAlso Trim(Rs4.Fields("PKNO").Value) <> "" Then
            OPKBT = Rs4.Fields("PKNO").Value
        Else
            OPKBT = ""
        End If
        ' RsOp6 is "N" at every write and is reset to "N" after each one, so each run's write
        ' calls OpenRs6 again whenever its PINO is non-blank.
        RsOp6 = "N"
        ' Example with rows (A,P1),(A,P1),(A,P2),(B,P3): the first two passes add to SAMT and
        ' leave PKPI=P2; the third pass sees a PINO break, writes P1 under A and re-reads (A,P2),
        ' which adds and advances to B; the factory break writes P2 under A and sets OFA to B;
        ' (B,P3) is then summed, MoveNext hits EOF, P3 is written and the loop ends.
        Do While Not Rs4.EOF
            If Not IsDBNull(Rs4.Fields("FCTY").Value) AndAlso Trim(Rs4.Fields("FCTY").Value) <> "" Then
                MFA = Rs4.Fields("FCTY").Value
            Else
                MFA = ""
            End If
            ' ACFA carries the factory of the run being closed, with a blank FCTY replaced by
            ' "NONE"; it is taken from OFA at the top of each pass, before the factory-break
            ' branch overwrites OFA.
            If OFA = "" Then
                ACFA = "NONE"
            Else
                ACFA = OFA
            End If
            ' There are three cases: the same factory and same PINO extend the run; the same
            ' factory with a new PINO, or a different factory, close it. In both closing cases Rs4
            ' is not advanced, so the next pass reads the same row again as the first row of the
            ' new run.
            If MFA = OFA Then
                If Not IsDBNull(Rs4.Fields("PINO").Value) AndAlso Trim(Rs4.Fields("PINO").Value) <> "" Then
                    PKPI = Rs4.Fields("PINO").Value
                Else
                    PKPI = ""
                End If
                If PKPI = OPKPI Then
                    ' The cost is rounded to three decimals through Format before it is
                    ' multiplied. For example, CST 1.23456 with PSHQTY 10 adds 1.235 × 10 = 12.35
                    ' to SAMT.
                    SAMT = SAMT + (CDbl(Format(Rs4.Fields("CST").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value)
                    ' After moving, the next row's FCTY and PINO are read at once, so PKPI already
                    ' holds that row's PINO; the factory-break branch depends on this because it
                    ' assigns OPKPI = PKPI without reading PINO itself.
                    Rs4.MoveNext()
                    If Not Rs4.EOF Then
                        If Not IsDBNull(Rs4.Fields("FCTY").Value) AndAlso Trim(Rs4.Fields("FCTY").Value) <> "" Then
                            MFA = Rs4.Fields("FCTY").Value
                        Else
                            MFA = ""
                        End If
                        If Not IsDBNull(Rs4.Fields("PINO").Value) AndAlso Trim(Rs4.Fields("PINO").Value) <> "" Then
                            PKPI = Rs4.Fields("PINO").Value
                        Else
                            PKPI = ""
                        End If
                    Else
                        ' Rs4 has run out while summing, so the last run is written here with the
                        ' same steps as the two other closing branches, and the outer loop is then
                        ' forced to end.
                        If RsOp6 = "N" Then
                            If Trim(OPKPI) <> "" Then
                                PINO2 = OPKPI
                                Call OpenRs6()
                            End If
                        End If
                        ' MFA is switched to ACFA only while OpenFaAcnt runs, then restored to
                        ' OFA.
                        MFA = ACFA
                        Call OpenFaAcnt()
                        MFA = OFA
                        Rs7.Requery()
                        Rs7.Index = "PINUMBER"
                        ' Seek with adSeekFirstEQ lands on the first Rs7 row whose PINUMBER equals
                        ' OPKPI, or at EOF when there is none; in the EOF case the Else branch
                        ' appends a new row.
                        Rs7.Seek(OPKPI, SeekEnum.adSeekFirstEQ)
                        If Rs7.EOF = False Then
                            Call CacS1()
                            If PRTFORM = "PAY" Then
                                Call DOSORM()
                            End If
                            ADN = " "
                            ' Scans the Rs7 rows for this PINUMBER. The first row whose PKNO is
                            ' blank or equals OPKBT is updated through CacS2. If the scan passes
                            ' the last row with this PINUMBER, or runs off the end of Rs7, a row
                            ' is appended through CacS3 instead. ADN is set to "N" only just
                            ' before each Exit Do, so the mismatch branch always finds it blank
                            ' and appends.
                            Do While 1
                                If Rs7.Fields("PINUMBER").Value = OPKPI Then
                                    If IsDBNull(Rs7.Fields("PKNO").Value) OrElse Trim(Rs7.Fields("PKNO").Value) = "" Then
                                        Call CacS2()
                                        If PRTFORM = "PAY" Then
                                            Call DOSORM()
                                        End If
                                        ADN = "N"
                                        Exit Do
                                    Else
                                        If Rs7.Fields("PKNO").Value = OPKBT Then
                                            Call CacS2()
                                            If PRTFORM = "PAY" Then
                                                Call DOSORM()
                                            End If
                                            ADN = "N"
                                            Exit Do
                                        End If
                                        Rs7.MoveNext()
                                        If Rs7.EOF Then
                                            Rs7.AddNew()
                                            Call CacS3()
                                            Rs7.Update()
                                            AllNetAmt = AllNetAmt + Rs7.Fields("UNNETAMT").Value
                                            AllTaxAmt = AllTaxAmt + Rs7.Fields("UNTAXAMT").Value
                                            AllTtlAmt = AllTtlAmt + Rs7.Fields("UNINVAMT").Value
                                            ADN = "N"
                                            Exit Do
                                        End If
                                    End If
                                Else
                                    If ADN <> "N" Then
                                        Rs7.AddNew()
                                        Call CacS3()
                                        Rs7.Update()
                                        AllNetAmt = AllNetAmt + Rs7.Fields("UNNETAMT").Value
                                        AllTaxAmt = AllTaxAmt + Rs7.Fields("UNTAXAMT").Value
                                        AllTtlAmt = AllTtlAmt + Rs7.Fields("UNINVAMT").Value
                                    End If
                                    ADN = " "
                                    Exit Do
                                End If
                            Loop
                        Else
                            Rs7.AddNew()
                            Call CacS3()
                            Rs7.Update()
                            AllNetAmt = AllNetAmt + Rs7.Fields("UNNETAMT").Value
                            AllTaxAmt = AllTaxAmt + Rs7.Fields("UNTAXAMT").Value
                            AllTtlAmt = AllTtlAmt + Rs7.Fields("UNINVAMT").Value
                        End If
                        ' Whichever Rs7 row is current after the update or append is copied into
                        ' Rs5: the first 122 fields are copied by position, then ITMREC numbers
                        ' the row one past Rs5's current count, e.g. 5 existing rows give ITMREC
                        ' 6.
                        Rs5.AddNew()
                        For i As Integer = 0 To 121
                            Rs5.Fields(i).Value = Rs7.Fields(i).Value
                        Next
                        Rs5.Fields("ITMREC").Value = Rs5.RecordCount + 1
                        ' Null fields at positions 1 through 123 are replaced, including the two
                        ' positions not copied from Rs7: fields of type 202 get an empty string
                        ' and every other type gets 0. Field 0 keeps its copied value.
                        For i As Integer = 1 To 123
                            If IsDBNull(Rs5.Fields(i).Value) Then
                                If Rs5.Fields(i).Type = 202 Then
                                    Rs5.Fields(i).Value = ""
                                Else
                                    Rs5.Fields(i).Value = 0
                                End If
                            End If
                        Next
                        Rs5.Update()
                        ' Rs7 and Conn7 are closed after every run, and OpenFaAcnt is called again
                        ' before the next Requery. Rs6 is closed under the same non-blank-PINO
                        ' test that guarded OpenRs6, so a run with an empty PINO neither opens nor
                        ' closes it.
                        Rs7.Close()
                        Conn7.Close()
                        RsOp7 = "N"
                        If Trim(OPKPI) <> "" Then
                            Rs6.Close()
                            Conn6.Close()
                        End If
                        RsOp6 = "N"
                        ' SAMT is cleared only after the Rs5 row is written, so the run's total
                        ' stays in place while CacS1, CacS2 or CacS3 run.
                        SAMT = 0
                        OPKPI = PKPI
                        ' MoveLast followed by MoveNext leaves Rs4 at EOF, which ends the outer
                        ' loop.
                        Rs4.MoveLast()
                        Rs4.MoveNext()
                    End If
                Else
                    ' PINO break within the same factory: the run for OPKPI is written, then the
                    ' current row's PINO and PKNO become the new run's key. Unlike the end-of-data
                    ' branch, appends here are followed by DOSORM when PRTFORM is "PAY".
                    If RsOp6 = "N" Then
                        If Trim(OPKPI) <> "" Then
                            PINO2 = OPKPI
                            Call OpenRs6()
                        End If
                    End If
                    MFA = ACFA
                    Call OpenFaAcnt()
                    MFA = OFA
                    Rs7.Requery()
                    Rs7.Index = "PINUMBER"
                    Rs7.Seek(OPKPI, SeekEnum.adSeekFirstEQ)
                    If Rs7.EOF = False Then
                        Call CacS1()
                        If PRTFORM = "PAY" Then
                            Call DOSORM()
                        End If
                        ADN = " "
                        Do While 1
                            If Rs7.Fields("PINUMBER").Value = OPKPI Then
                                If (IsDBNull(Rs7.Fields("PKNO").Value)) OrElse (Trim(Rs7.Fields("PKNO").Value) = "") Then
                                    Call CacS2()
                                    If PRTFORM = "PAY" Then
                                        Call DOSORM()
                                    End If
                                    ADN = "N"
                                    Exit Do
                                Else
                                    If Rs7.Fields("PKNO").Value = OPKBT Then
                                        Call CacS2()
                                        If PRTFORM = "PAY" Then
                                            Call DOSORM()
                                        End If
                                        ADN = "N"
                                        Exit Do
                                    End If
                                    Rs7.MoveNext()
                                    If Rs7.EOF Then
                                        Rs7.AddNew()
                                        Call CacS3()
                                        Rs7.Update()
                                        AllNetAmt = AllNetAmt + Rs7.Fields("UNNETAMT").Value
                                        AllTaxAmt = AllTaxAmt + Rs7.Fields("UNTAXAMT").Value
                                        AllTtlAmt = AllTtlAmt + Rs7.Fields("UNINVAMT").Value
                                        If PRTFORM = "PAY" Then
                                            Call DOSORM()
                                        End If
                                        ADN = "N"
                                        Exit Do
                                    End If
                                End If
                            Else
                                If ADN <> "N" Then
                                    Rs7.AddNew()
                                    Call CacS3()
                                    Rs7.Update()
                                    AllNetAmt = AllNetAmt + Rs7.Fields("UNNETAMT").Value
                                    AllTaxAmt = AllTaxAmt + Rs7.Fields("UNTAXAMT").Value
                                    AllTtlAmt = AllTtlAmt + Rs7.Fields("UNINVAMT").Value
                                    If PRTFORM = "PAY" Then
                                        Call DOSORM()
                                    End If
                                End If
                                ADN = " "
                                Exit Do
                            End If
                        Loop
                    Else
                        Rs7.AddNew()
                        Call CacS3()
                        Rs7.Update()
                        AllNetAmt = AllNetAmt + Rs7.Fields("UNNETAMT").Value
                        AllTaxAmt = AllTaxAmt + Rs7.Fields("UNTAXAMT").Value
                        AllTtlAmt = AllTtlAmt + Rs7.Fields("UNINVAMT").Value
                        If PRTFORM = "PAY" Then
                            Call DOSORM()
                        End If
                    End If
                    Rs5.AddNew()
                    For i As Integer = 0 To 121
                        Rs5.Fields(i).Value = Rs7.Fields(i).Value
                    Next
                    Rs5.Fields("ITMREC").Value = Rs5.RecordCount + 1
                    For i As Integer = 1 To 123
                        If IsDBNull(Rs5.Fields(i).Value) Then
                            If Rs5.Fields(i).Type = 202 Then
                                Rs5.Fields(i).Value = ""
                            Else
                                Rs5.Fields(i).Value = 0
                            End If
                        End If
                    Next
                    Rs5.Update()
                    Rs7.Close()
                    Conn7.Close()
                    RsOp7 = "N"
                    If Trim(OPKPI) <> "" Then
                        Rs6.Close()
                        Conn6.Close()
                    End If
                    RsOp6 = "N"
                    SAMT = 0
                    OPKPI = PKPI
                    ' OPKBT comes from the current row, which opens the new run; PKPI was read
                    ' from this same row at the top of the pass.
                    If Not IsDBNull(Rs4.Fields("PKNO").Value) AndAlso Trim(Rs4.Fields("PKNO").Value) <> "" Then
                        OPKBT = Rs4.Fields("PKNO").Value
                    Else
                        OPKBT = ""
                    End If
                End If
            Else
                ' Factory break: the finished run is written as in the other branches, with MFA
                ' temporarily set to ACFA, which was taken from the old factory.
                If RsOp6 = "N" Then
                    If Trim(OPKPI) <> "" Then
                        PINO2 = OPKPI
                        Call OpenRs6()
                    End If
                End If
                MFA = ACFA
                Call OpenFaAcnt()
                MFA = OFA
                Rs7.Requery()
                Rs7.Index = "PINUMBER"
                Rs7.Seek(OPKPI, SeekEnum.adSeekFirstEQ)
                If Rs7.EOF = False Then
                    Call CacS1()
                    If PRTFORM = "PAY" Then
                        Call DOSORM()
                    End If
                    ADN = " "
                    Do While 1
                        If Rs7.Fields("PINUMBER").Value = OPKPI Then
                            If (IsDBNull(Rs7.Fields("PKNO").Value)) OrElse (Trim(Rs7.Fields("PKNO").Value) = "") Then
                                Call CacS2()
                                If PRTFORM = "PAY" Then
                                    Call DOSORM()
                                End If
                                ADN = "N"
                                Exit Do
                            Else
                                If Rs7.Fields("PKNO").Value = OPKBT Then
                                    Call CacS2()
                                    If PRTFORM = "PAY" Then
                                        Call DOSORM()
                                    End If
                                    ADN = "N"
                                    Exit Do
                                End If
                                Rs7.MoveNext()
                                If Rs7.EOF Then
                                    Rs7.AddNew()
                                    Call CacS3()
                                    Rs7.Update()
                                    AllNetAmt = AllNetAmt + Rs7.Fields("UNNETAMT").Value
                                    AllTaxAmt = AllTaxAmt + Rs7.Fields("UNTAXAMT").Value
                                    AllTtlAmt = AllTtlAmt + Rs7.Fields("UNINVAMT").Value
                                    If PRTFORM = "PAY" Then
                                        Call DOSORM()
                                    End If
                                    ADN = "N"
                                    Exit Do
                                End If
                            End If
                        Else
                            If ADN <> "N" Then
                                Rs7.AddNew()
                                Call CacS3()
                                Rs7.Update()
                                AllNetAmt = AllNetAmt + Rs7.Fields("UNNETAMT").Value
                                AllTaxAmt = AllTaxAmt + Rs7.Fields("UNTAXAMT").Value
                                AllTtlAmt = AllTtlAmt + Rs7.Fields("UNINVAMT").Value
                                If PRTFORM = "PAY" Then
                                    Call DOSORM()
                                End If
                            End If
                            ADN = " "
                            Exit Do
                        End If
                    Loop
                Else
                    Rs7.AddNew()
                    Call CacS3()
                    Rs7.Update()
                    AllNetAmt = AllNetAmt + Rs7.Fields("UNNETAMT").Value
                    AllTaxAmt = AllTaxAmt + Rs7.Fields("UNTAXAMT").Value
                    AllTtlAmt = AllTtlAmt + Rs7.Fields("UNINVAMT").Value
                    If PRTFORM = "PAY" Then
                        Call DOSORM()
                    End If
                End If
                Rs5.AddNew()
                For i As Integer = 0 To 121
                    Rs5.Fields(i).Value = Rs7.Fields(i).Value
                Next
                Rs5.Fields("ITMREC").Value = Rs5.RecordCount + 1
                For i As Integer = 1 To 123
                    If IsDBNull(Rs5.Fields(i).Value) Then
                        If Rs5.Fields(i).Type = 202 Then
                            Rs5.Fields(i).Value = ""
                        Else
                            Rs5.Fields(i).Value = 0
                        End If
                    End If
                Next
                Rs5.Update()
                Rs7.Close()
                Conn7.Close()
                RsOp7 = "N"
                If Trim(OPKPI) <> "" Then
                    Rs6.Close()
                    Conn6.Close()
                End If
                RsOp6 = "N"
                SAMT = 0
                ' PKPI still holds the current row's PINO here. This branch is reached only after
                ' a summing pass that advanced Rs4 and read the new row's PINO, because the first
                ' pass and every pass after a write see MFA equal to OFA.
                OPKPI = PKPI
                If Not IsDBNull(Rs4.Fields("FCTY").Value) AndAlso Trim(Rs4.Fields("FCTY").Value) <> "" Then
                    OFA = Rs4.Fields("FCTY").Value
                Else
                    OFA = ""
                End If
                If Not IsDBNull(Rs4.Fields("PKNO").Value) AndAlso Trim(Rs4.Fields("PKNO").Value) <> "" Then
                    OPKBT = Rs4.Fields("PKNO").Value
                Else
                    OPKBT = ""
                End If
                ' MFA now equals the new OFA, so the next pass re-reads this row as the first row
                ' of a run under the new factory.
                MFA = OFA
            End If
        Loop
        ' Post-processing happens only when PRTFORM is "CAC"; for any other value this method
        ' closes nothing further and simply returns.
        If PRTFORM = "CAC" Then
            ' IOON of "Y" or "y" sends control to InOutFee; otherwise PORN decides between
            ' printing amounts and finishing up here.
            If Trim(IOON) = "Y" Or Trim(IOON) = "y" Then
                Call InOutFee()
            Else
                If Trim(PORN) = "Y" Or Trim(PORN) = "y" Then
                    ' For CaseType HKS, AmtPrt is skipped when Text55 holds "3"; every other case
                    ' type always calls AmtPrt.
                    If CaseType = "HKS" Then
                        If Trim(Text55.Text) = "3" Then
                            '如果正本已印則不再印此AMT
                        Else
                            Call AmtPrt()
                        End If
                    Else
                        'CAC用
                        Call AmtPrt()
                    End If
                Else
                    ' With no printing requested, Rs5, Rs4 and Rs1 are closed together with their
                    ' connections, and their open flags are reset before CloseRsConn runs. The
                    ' form then closes and EXPALL is shown.
                    Rs5.Close()
                    Conn5.Close()
                    RsOp5 = "N"
                    Rs4.Close()
                    Conn4.Close()
                    RsOp4 = "N"
                    Rs1.Close()
                    Conn1.Close()
                    RsOp1 = "N"
                    MsgBox("處理好了 !!!!")
                    Call CloseRsConn()
                    Me.Close()
                    EXPALL.Show()
                End If
            End If
        Else
        End If
    End Sub
End Class
