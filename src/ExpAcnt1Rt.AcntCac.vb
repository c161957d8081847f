' Groups the rows of Rs4, read in FCTYPINO index order, into runs of consecutive rows that share a
' factory code (FCTY) and PI number (PINO). For each run it sums a cost amount into SAMT, and for
' case type RT it also sums stock-in and stock-out amounts. When a run ends, it calls CacS1, then
' finds or creates the matching Rs5 row keyed by account factory and PI, and fills it through
' CacS3 for a new row or CacS2 for an existing one. It adds that row's unit net, tax and invoice
' amounts to running totals, using an Rs100 dealer rate when one is found. Rs6 is opened per run
' through OpenRs6, and RsOp6 tracks whether it is open. After the loop, PRTFORM "CAC" leads to
' InOutFee, to AmtPrt, or to closing every recordset and returning to EXPALL.
Partial Public Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form

    Dim LASTMFA As String


    Sub AcntCac()

        ' These grand totals are reset on each call and then accumulate across every run, so they
        ' hold the sum for the whole recordset.
        AllNetAmt = 0
        AllTaxAmt = 0
        AllTtlAmt = 0

        OpenRs8()
        OpenRs9()
        MTN = "D"
        OpenTemOdracnt()
        Rs4.Requery()
        Rs4.Index = "FCTYPINO"
        ' On a non-empty set, this reads the factory code of the last row in index order and then
        ' rewinds, so the loop still starts at the first row.
        If Not Rs4.EOF Then
            Rs4.MoveLast()
            LASTMFA = Rs4.Fields("FCTY").Value & ""
            Rs4.MoveFirst()
        End If

        SAMT = 0
        SINSTKAMT = 0
        SOUTSTKAMT = 0

        ' OFA, OPKPI and OPKBT are seeded from the first row so that the first row counts as the
        ' current run rather than a break; a null or blank field becomes "".
        If Not Rs4.EOF AndAlso Not IsDBNull(Rs4.Fields("FCTY").Value) AndAlso Trim(Rs4.Fields("FCTY").Value) <> "" Then
            OFA = Rs4.Fields("FCTY").Value
        Else
            OFA = ""
        End If


        If Not Rs4.EOF AndAlso Not IsDBNull(Rs4.Fields("PINO").Value) AndAlso Trim(Rs4.Fields("PINO").Value) <> "" Then
            OPKPI = Rs4.Fields("PINO").Value
        Else
            OPKPI = ""
        End If

        If Not Rs4.EOF AndAlso Not IsDBNull(Rs4.Fields("PKNO").Value) AndAlso Trim(Rs4.Fields("PKNO").Value) <> "" Then
            OPKBT = Rs4.Fields("PKNO").Value
        Else
            OPKBT = ""
        End If

        RsOp6 = "N"
        Do While Not Rs4.EOF

            If Not IsDBNull(Rs4.Fields("FCTY").Value) AndAlso Trim(Rs4.Fields("FCTY").Value) <> "" Then
                MFA = Rs4.Fields("FCTY").Value
            Else
                MFA = ""
            End If

            ' A blank factory is stored as "NONE" in ACFA, and ACFA is the key used in the Rs5
            ' seek and insert.
            If OFA = "" Then
                ACFA = "NONE"
            Else
                ACFA = OFA
            End If


            If Not IsDBNull(Rs4.Fields("PINO").Value) AndAlso Trim(Rs4.Fields("PINO").Value) <> "" Then
                PKPI = Rs4.Fields("PINO").Value
            Else
                PKPI = ""
            End If


            ' A row stays in the current run only when both keys match. For rows
            ' (A,P1),(A,P1),(A,P2), the first two add to SAMT and the third flushes run (A,P1).
            If MFA = OFA And PKPI = OPKPI Then

                If CaseType = "RT" Then
                    ' Cost is rounded to three decimals through Format and CDbl before
                    ' multiplying. For example, CST 1.23456 becomes 1.235, and with PSTKQ 10 it
                    ' adds 12.35 to SAMT and SINSTKAMT. When only STK is positive, SAMT uses
                    ' PSHQTY minus STK; when neither is positive, it uses PSHQTY alone.
                    If Rs4.Fields("PSTKQ").Value > 0 And Rs4.Fields("STK").Value > 0 Then
                        SAMT = SAMT + (CDbl(Format$(Rs4.Fields("CST").Value, "#####0.000")) * Rs4.Fields("PSTKQ").Value)
                        SINSTKAMT = SINSTKAMT + (CDbl(Format$(Rs4.Fields("CST").Value, "#####0.000")) * Rs4.Fields("PSTKQ").Value)
                        SOUTSTKAMT = SOUTSTKAMT + (CDbl(Format$(Rs4.Fields("CST").Value, "#####0.000")) * Rs4.Fields("STK").Value)
                    ElseIf Rs4.Fields("PSTKQ").Value > 0 And Rs4.Fields("STK").Value = 0 Then
                        SAMT = SAMT + (CDbl(Format$(Rs4.Fields("CST").Value, "#####0.000")) * Rs4.Fields("PSTKQ").Value)
                        SINSTKAMT = SINSTKAMT + (CDbl(Format$(Rs4.Fields("CST").Value, "#####0.000")) * Rs4.Fields("PSTKQ").Value)
                        SOUTSTKAMT = SOUTSTKAMT + (CDbl(Format$(Rs4.Fields("CST").Value, "#####0.000")) * Rs4.Fields("STK").Value)
                    ElseIf Rs4.Fields("PSTKQ").Value = 0 And Rs4.Fields("STK").Value > 0 Then
                        SAMT = SAMT + (CDbl(Format$(Rs4.Fields("CST").Value, "#####0.000")) * (Rs4.Fields("PSHQTY").Value - Rs4.Fields("STK").Value))
                        SINSTKAMT = SINSTKAMT + (CDbl(Format$(Rs4.Fields("CST").Value, "#####0.000")) * Rs4.Fields("PSTKQ").Value)
                        SOUTSTKAMT = SOUTSTKAMT + (CDbl(Format$(Rs4.Fields("CST").Value, "#####0.000")) * Rs4.Fields("STK").Value)
                    Else
                        SAMT = SAMT + (CDbl(Format$(Rs4.Fields("CST").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value)
                    End If

                Else
                    SAMT = SAMT + (CDbl(Format$(Rs4.Fields("CST").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value)
                End If

                ' If advancing reaches EOF, this row closed the last run, so the run is flushed
                ' here because the loop will not return to the break branch.
                Rs4.MoveNext()
                If Rs4.EOF Then

                    If RsOp6 = "N" Then
                        If Trim(OPKPI) <> "" Then
                            PINO2 = OPKPI
                            OpenRs6()
                        End If
                    End If
                    CacS1()


                    Rs5.Requery()
                    Rs5.Index = "CODEPINO"

                    ' The seek uses the two-part CODEPINO index with ACFA and OPKPI. EOF
                    ' afterwards means no row exists for this run.
                    Rs5.Seek(New Object() {ACFA, OPKPI}, ADODB.SeekEnum.adSeekFirstEQ)
                    If Rs5.EOF Then
                        Rs5.AddNew()

                        ' Every field of the new row is initialised, with "" for type 202
                        ' (adVarWChar) and 0 for all other types, so later arithmetic and Trim
                        ' calls do not meet nulls.
                        For I As Integer = 0 To Rs5.Fields.Count - 1
                            If Rs5.Fields.Item(I).Type = 202 Then
                                Rs5.Fields(I).Value = ""
                            Else
                                Rs5.Fields(I).Value = 0
                            End If
                        Next I

                        ' ITMREC is set to one more than the current row count, which gives the
                        ' new row a sequence number.
                        Rs5.Fields("ITMREC").Value = Rs5.RecordCount + 1
                        Rs5.Update()
                        CacS3()
                    Else
                        CacS2()
                    End If

                    ' With a dealer code that has an Rs100 entry, the unit amounts are multiplied
                    ' by its RATE; otherwise they are added unconverted.
                    If Trim(Rs5.Fields("CDLR").Value) <> "" Then
                        Rs100.Requery()
                        Rs100.Index = "DLR"
                        Rs100.Seek(Rs5.Fields("CDLR").Value, ADODB.SeekEnum.adSeekFirstEQ)
                        If Not Rs100.EOF Then
                            AllNetAmt = AllNetAmt + (Rs5.Fields("UNNETAMT").Value * Rs100.Fields("RATE").Value)
                            AllTaxAmt = AllTaxAmt + (Rs5.Fields("UNTAXAMT").Value * Rs100.Fields("RATE").Value)
                            AllTtlAmt = AllTtlAmt + (Rs5.Fields("UNINVAMT").Value * Rs100.Fields("RATE").Value)
                        Else
                            AllNetAmt = AllNetAmt + Rs5.Fields("UNNETAMT").Value
                            AllTaxAmt = AllTaxAmt + Rs5.Fields("UNTAXAMT").Value
                            AllTtlAmt = AllTtlAmt + Rs5.Fields("UNINVAMT").Value
                        End If
                    Else
                        AllNetAmt = AllNetAmt + Rs5.Fields("UNNETAMT").Value
                        AllTaxAmt = AllTaxAmt + Rs5.Fields("UNTAXAMT").Value
                        AllTtlAmt = AllTtlAmt + Rs5.Fields("UNINVAMT").Value
                    End If

                    ' Rs6 and, outside the LOCAL and AZURE modes, Conn6 are closed after each run,
                    ' and RsOp6 is reset so the next run reopens them.
                    Rs6.Close()

                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Conn6.Close()
                    End If
                    RsOp6 = "N"

                    ' MoveLast followed by MoveNext leaves the cursor past the end, so the Do
                    ' While test ends the loop.
                    Rs4.MoveLast()
                    Rs4.MoveNext()
                End If
            Else
                ' The keys changed, so the previous run (OFA, OPKPI) is flushed before the current
                ' row is counted.
                If RsOp6 = "N" Then
                    If Trim(OPKPI) <> "" Then
                        PINO2 = OPKPI
                        OpenRs6()
                    End If
                End If

                CacS1()

                Rs5.Requery()
                Rs5.Index = "CODEPINO"
                Rs5.Seek(New Object() {ACFA, OPKPI}, ADODB.SeekEnum.adSeekFirstEQ)
                If Rs5.EOF Then
                    Rs5.AddNew()

                    For I As Integer = 0 To Rs5.Fields.Count - 1
                        If Rs5.Fields.Item(I).Type = 202 Then
                            Rs5.Fields(I).Value = ""
                        Else
                            Rs5.Fields(I).Value = 0
                        End If
                    Next I

                    Rs5.Fields("ITMREC").Value = Rs5.RecordCount + 1
                    Rs5.Update()

                    CacS3()
                Else
                    CacS2()
                End If

                Rs6.Close()

                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Conn6.Close()
                End If
                RsOp6 = "N"

                ' Currency conversion happens here after Rs6 is closed, whereas the EOF branch
                ' converts before closing; both branches add the same amounts.
                If Trim(Rs5.Fields("CDLR").Value) <> "" Then
                    Rs100.Requery()
                    Rs100.Index = "DLR"
                    Rs100.Seek(Rs5.Fields("CDLR").Value, ADODB.SeekEnum.adSeekFirstEQ)

                    If Not Rs100.EOF Then
                        AllNetAmt = AllNetAmt + (Rs5.Fields("UNNETAMT").Value * Rs100.Fields("RATE").Value)
                        AllTaxAmt = AllTaxAmt + (Rs5.Fields("UNTAXAMT").Value * Rs100.Fields("RATE").Value)
                        AllTtlAmt = AllTtlAmt + (Rs5.Fields("UNINVAMT").Value * Rs100.Fields("RATE").Value)
                    Else
                        AllNetAmt = AllNetAmt + Rs5.Fields("UNNETAMT").Value
                        AllTaxAmt = AllTaxAmt + Rs5.Fields("UNTAXAMT").Value
                        AllTtlAmt = AllTtlAmt + Rs5.Fields("UNINVAMT").Value
                    End If
                Else
                    AllNetAmt = AllNetAmt + Rs5.Fields("UNNETAMT").Value
                    AllTaxAmt = AllTaxAmt + Rs5.Fields("UNTAXAMT").Value
                    AllTtlAmt = AllTtlAmt + Rs5.Fields("UNINVAMT").Value
                End If

                ' The next run starts at the current row. Because there is no MoveNext on this
                ' path, the next pass re-reads the same row, which now matches and is added to
                ' SAMT.
                SAMT = 0
                OFA = MFA
                OPKPI = PKPI
            End If
        Loop


        ' The follow-up steps run only when PRTFORM is "CAC".
        If PRTFORM = "CAC" Then

            If Trim(IOON) = "Y" Or Trim(IOON) = "y" Then
                InOutFee()
            Else

                If Trim(PORN) = "Y" Or Trim(PORN) = "y" Then
                    If CaseType = "HKS" Then
                        ' For HKS cases, a Text55 value of "3" skips AmtPrt, and every other value
                        ' prints.
                        If Trim(Text55.Text) = "3" Then
                        Else
                            AmtPrt()
                        End If
                    Else
                        AmtPrt()
                    End If

                Else

                    ' Without fees or printing, every connection is closed and a message box is
                    ' shown, after which this form closes and EXPALL is displayed.
                    Rs5.Close()
                    Conn5.Close()
                    RsOp5 = "N"
                    Rs4.Close()
                    Conn4.Close()
                    RsOp4 = "N"
                    Rs1.Close()

                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Conn1.Close()
                    End If


                    RsOp1 = "N"

                    MsgBox("處理好了 !!!!")
                    CloseRsConn()
                    Me.Close()
                    EXPALL.Show()

                End If
            End If

        End If


    End Sub

End Class
