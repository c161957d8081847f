' Walks the Rs4 rows in FCTYPINO index order and splits them into runs that share both FCTY and
' PINO, summing rounded CST times PSHQTY into SAMT for each run. A run ends when the PI number
' changes, the factory changes or the rows run out. Then OpenFaAcnt is called, Rs7 is requeried
' and searched for the run's PINUMBER, and the row is found or added by way of CacS1, CacS2 and
' CacS3. The resulting Rs7 row is copied into Rs5 with a running ITMREC number. The form-level
' OFA, OPKPI and OPKBT carry the previous run's keys between passes, and Rs6 and Rs7 are opened
' per run and closed after it. The PRTFORM, IOON and PORN settings decide what runs once every row
' is done.
Imports ADODB
Partial Public Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Rs4 must hold at least one row, since MoveFirst and the field reads that follow run before
    ''' any EOF check. When a run ends because its keys changed, Rs4 is not advanced, so the row
    ''' that starts the next run is read again on the next pass with the updated keys.
    ''' </summary>
    Sub AcntCacold()
        ' The three run totals are cleared with Nothing; only the branches that add a new Rs7 row
        ' add to them.
        AllNetAmt = Nothing
        AllTaxAmt = Nothing
        AllTtlAmt = Nothing
        OpenRs8()
        OpenRs9()
        ExpTableStru.MTN = "D"
        OpenTemOdracnt()
        ' The grouping below compares each row with the one before it, so it depends on the order
        ' this index gives.
        Rs4.Requery()
        Rs4.Index = "FCTYPINO"
        Rs4.MoveFirst()
        SAMT = 0
        ' The first row seeds the previous-run keys: OFA from FCTY, OPKPI from PINO and OPKBT from
        ' PKNO. Null or blank values become empty strings.
        If Not IsDBNull(Rs4.Fields.Item("FCTY").Value) AndAlso Trim(Rs4.Fields.Item("FCTY").Value) <> "" Then
            OFA = Rs4.Fields.Item("FCTY").Value
        Else
            OFA = ""
        End If
        If Not IsDBNull(Rs4.Fields.Item("PINO").Value) AndAlso Trim(Rs4.Fields.Item("PINO").Value) <> "" Then
            OPKPI = Rs4.Fields.Item("PINO").Value
        Else
            OPKPI = ""
        End If
        If Not IsDBNull(Rs4.Fields.Item("PKNO").Value) AndAlso Trim(Rs4.Fields.Item("PKNO").Value) <> "" Then
            OPKBT = Rs4.Fields.Item("PKNO").Value
        Else
            OPKBT = ""
        End If
        ' RsOp6 = N marks Rs6 as not yet opened for the current run; it is set back to N after
        ' every run.
        RsOp6 = "N"
        While Not Rs4.EOF
            If Not IsDBNull(Rs4.Fields.Item("FCTY").Value) AndAlso Trim(Rs4.Fields.Item("FCTY").Value) <> "" Then
                ExpTableStru.MFA = Rs4.Fields.Item("FCTY").Value
            Else
                ExpTableStru.MFA = ""
            End If
            ' ACFA is the factory name handed to OpenFaAcnt. For example, rows whose FCTY is null
            ' give an empty OFA and an ACFA of NONE.
            If OFA = "" Then
                ACFA = "NONE"
            Else
                ACFA = OFA
            End If
            ' Three cases follow: same factory and same PI number (keep summing), same factory
            ' with a new PI number, or a new factory.
            If ExpTableStru.MFA = OFA Then
                If Not IsDBNull(Rs4.Fields.Item("PINO").Value) AndAlso Trim(Rs4.Fields.Item("PINO").Value) <> "" Then
                    PKPI = Rs4.Fields.Item("PINO").Value
                Else
                    PKPI = ""
                End If
                If PKPI = OPKPI Then
                    ' The cost is rounded to three decimals through Format before multiplying.
                    ' Example: CST 12.3456 becomes "12.346", so with PSHQTY 10 the run gains
                    ' 123.46.
                    SAMT = SAMT + CDbl(Format(Rs4.Fields.Item("CST").Value, "#####0.000")) * Rs4.Fields.Item("PSHQTY").Value
                    Rs4.MoveNext()
                    ' PKPI and MFA are refreshed from the next row at once. If that row starts a
                    ' new factory, the branch at the bottom then already has its PINO in PKPI to
                    ' carry into OPKPI.
                    If Not Rs4.EOF Then
                        If Not IsDBNull(Rs4.Fields.Item("FCTY").Value) AndAlso Trim(Rs4.Fields.Item("FCTY").Value) <> "" Then
                            ExpTableStru.MFA = Rs4.Fields.Item("FCTY").Value
                        Else
                            ExpTableStru.MFA = ""
                        End If
                        If Not IsDBNull(Rs4.Fields.Item("PINO").Value) AndAlso Trim(Rs4.Fields.Item("PINO").Value) <> "" Then
                            PKPI = Rs4.Fields.Item("PINO").Value
                        Else
                            PKPI = ""
                        End If
                    Else
                        ' The rows ran out inside a run, so the last run is finished here. Rs6 is
                        ' opened only for a nonblank PI number, and the same test later decides
                        ' whether it is closed.
                        If RsOp6 = "N" Then
                            If Trim(OPKPI) <> "" Then
                                ExpTableStru.PINO2 = OPKPI
                                OpenRs6()
                            End If
                        End If
                        ' MFA holds ACFA only for the OpenFaAcnt call and is put back to OFA at
                        ' once. A blank factory therefore opens the NONE account while MFA still
                        ' compares against the empty OFA.
                        ExpTableStru.MFA = ACFA
                        OpenFaAcnt()
                        ExpTableStru.MFA = OFA
                        Rs7.Requery()
                        Rs7.Index = "PINUMBER"
                        ' Seek with adSeekFirstEQ puts Rs7 on the first row whose PINUMBER equals
                        ' OPKPI, or at EOF when there is none.
                        Rs7.Seek(OPKPI, SeekEnum.adSeekFirstEQ)
                        If Not Rs7.EOF Then
                            CacS1()
                            ' In this branch DOSORM runs after CacS1 and CacS2 when PRTFORM is
                            ' PAY, but not after a row is added with CacS3.
                            If ExpTableStru.PRTFORM = "PAY" Then
                                DOSORM()
                            End If
                            ' A blank ADN means no row has been settled yet. Every path that sets
                            ' it to N leaves the loop at once.
                            ADN = " "
                            ' Rows with this PINUMBER are scanned in order. The first one with a
                            ' blank PKNO, or with a PKNO equal to OPKBT, goes to CacS2. Running
                            ' past the last such row adds a new row with CacS3 instead.
                            While True
                                If Rs7.Fields.Item("PINUMBER").Value = OPKPI Then
                                    If IsDBNull(Rs7.Fields.Item("PKNO").Value) OrElse Trim(Rs7.Fields.Item("PKNO").Value) = "" Then
                                        CacS2()
                                        If ExpTableStru.PRTFORM = "PAY" Then
                                            DOSORM()
                                        End If
                                        ADN = "N"
                                        Exit While
                                    Else
                                        If Rs7.Fields.Item("PKNO").Value = OPKBT Then
                                            CacS2()
                                            If ExpTableStru.PRTFORM = "PAY" Then
                                                DOSORM()
                                            End If
                                            ADN = "N"
                                            Exit While
                                        Else
                                            ' A PKNO that matches neither test moves on. If the
                                            ' recordset ends, a new row is added; otherwise the
                                            ' next row is tested on the next pass.
                                            Rs7.MoveNext()
                                            If Rs7.EOF Then
                                                Rs7.AddNew()
                                                CacS3()
                                                Rs7.Update()
                                                ' Totals grow only from added rows; rows handled by
                                                ' CacS2 add nothing to them here.
                                                AllNetAmt = AllNetAmt + Rs7.Fields.Item("UNNETAMT").Value
                                                AllTaxAmt = AllTaxAmt + Rs7.Fields.Item("UNTAXAMT").Value
                                                AllTtlAmt = AllTtlAmt + Rs7.Fields.Item("UNINVAMT").Value
                                                ADN = "N"
                                                Exit While
                                            End If
                                        End If
                                    End If
                                Else
                                    ' Reached when the next row has another PINUMBER. ADN is still
                                    ' blank at this point, so a new row is added with CacS3.
                                    If ADN <> "N" Then
                                        Rs7.AddNew()
                                        CacS3()
                                        Rs7.Update()
                                        AllNetAmt = AllNetAmt + Rs7.Fields.Item("UNNETAMT").Value
                                        AllTaxAmt = AllTaxAmt + Rs7.Fields.Item("UNTAXAMT").Value
                                        AllTtlAmt = AllTtlAmt + Rs7.Fields.Item("UNINVAMT").Value
                                    End If
                                    ADN = " "
                                    Exit While
                                End If
                            End While
                        Else
                            ' No row with this PINUMBER exists, so one is added and filled by
                            ' CacS3.
                            Rs7.AddNew()
                            CacS3()
                            Rs7.Update()
                            AllNetAmt = AllNetAmt + Rs7.Fields.Item("UNNETAMT").Value
                            AllTaxAmt = AllTaxAmt + Rs7.Fields.Item("UNTAXAMT").Value
                            AllTtlAmt = AllTtlAmt + Rs7.Fields.Item("UNINVAMT").Value
                        End If
                        ' The current Rs7 row, whether it was found or just added, is copied into
                        ' a new Rs5 row. Fields 0 to 121 are copied by position, so the two
                        ' recordsets must share that field order.
                        Rs5.AddNew()
                        Dim C As Integer
                        For C = 0 To 121
                            Rs5.Fields.Item(C).Value = Rs7.Fields.Item(C).Value
                        Next
                        ' ITMREC numbers the Rs5 rows from Rs5.RecordCount plus one.
                        Rs5.Fields.Item("ITMREC").Value = Rs5.RecordCount + 1
                        Dim CD As Integer
                        ' Nulls in fields 1 to 123 are replaced: type 202 (adVarWChar in ADO) gets
                        ' an empty string and any other type gets 0. Field 0 keeps its copied
                        ' value. Fields 122 and 123 are not copied from Rs7, so they are filled
                        ' here when null.
                        For CD = 1 To 123
                            If IsDBNull(Rs5.Fields.Item(CD).Value) Then
                                If Rs5.Fields.Item(CD).Type = 202 Then
                                    Rs5.Fields.Item(CD).Value = ""
                                Else
                                    Rs5.Fields.Item(CD).Value = 0
                                End If
                            End If
                        Next
                        Rs5.Update()
                        ' Rs7, and Rs6 when it was opened, are closed after every group and their flags reset. The next
                        ' group then opens them again for its own invoice and factory.
                        Rs7.Close()
                        Conn7.Close()
                        RsOp7 = "N"
                        If Trim(OPKPI) <> "" Then
                            Rs6.Close()
                            Conn6.Close()
                        End If
                        RsOp6 = "N"
                        ' SAMT restarts at zero, and OPKPI takes the PI number read into PKPI.
                        SAMT = 0
                        OPKPI = PKPI
                        ' MoveLast then MoveNext leaves Rs4 at EOF, so the outer loop stops.
                        Rs4.MoveLast()
                        Rs4.MoveNext()
                    End If
                Else
                    ' The PI number changed within the same factory, so the run for OPKPI is
                    ' finished. Rs4 is not advanced, so the current row starts the next run on the
                    ' next pass.
                    If RsOp6 = "N" Then
                        If Trim(OPKPI) <> "" Then
                            ExpTableStru.PINO2 = OPKPI
                            OpenRs6()
                        End If
                    End If
                    ExpTableStru.MFA = ACFA
                    OpenFaAcnt()
                    ExpTableStru.MFA = OFA
                    Rs7.Requery()
                    Rs7.Index = "PINUMBER"
                    Rs7.Seek(OPKPI, SeekEnum.adSeekFirstEQ)
                    If Not Rs7.EOF Then
                        ' In this branch DOSORM runs, when PRTFORM is PAY, only after a row is
                        ' added with CacS3, not after CacS1 or CacS2.
                        CacS1()
                        ADN = " "
                        While True
                            If Rs7.Fields.Item("PINUMBER").Value = OPKPI Then
                                If IsDBNull(Rs7.Fields.Item("PKNO").Value) OrElse Trim(Rs7.Fields.Item("PKNO").Value) = "" Then
                                    CacS2()
                                    ADN = "N"
                                    Exit While
                                Else
                                    If Rs7.Fields.Item("PKNO").Value = OPKBT Then
                                        CacS2()
                                        ADN = "N"
                                        Exit While
                                    Else
                                        Rs7.MoveNext()
                                        If Rs7.EOF Then
                                            Rs7.AddNew()
                                            CacS3()
                                            Rs7.Update()
                                            AllNetAmt = AllNetAmt + Rs7.Fields.Item("UNNETAMT").Value
                                            AllTaxAmt = AllTaxAmt + Rs7.Fields.Item("UNTAXAMT").Value
                                            AllTtlAmt = AllTtlAmt + Rs7.Fields.Item("UNINVAMT").Value
                                            If ExpTableStru.PRTFORM = "PAY" Then
                                                DOSORM()
                                            End If
                                            ADN = "N"
                                            Exit While
                                        End If
                                    End If
                                End If
                            Else
                                If ADN <> "N" Then
                                    Rs7.AddNew()
                                    CacS3()
                                    Rs7.Update()
                                    AllNetAmt = AllNetAmt + Rs7.Fields.Item("UNNETAMT").Value
                                    AllTaxAmt = AllTaxAmt + Rs7.Fields.Item("UNTAXAMT").Value
                                    AllTtlAmt = AllTtlAmt + Rs7.Fields.Item("UNINVAMT").Value
                                    If ExpTableStru.PRTFORM = "PAY" Then
                                        DOSORM()
                                    End If
                                End If
                                ADN = " "
                                Exit While
                            End If
                        End While
                    Else
                        Rs7.AddNew()
                        CacS3()
                        Rs7.Update()
                        AllNetAmt = AllNetAmt + Rs7.Fields.Item("UNNETAMT").Value
                        AllTaxAmt = AllTaxAmt + Rs7.Fields.Item("UNTAXAMT").Value
                        AllTtlAmt = AllTtlAmt + Rs7.Fields.Item("UNINVAMT").Value
                        If ExpTableStru.PRTFORM = "PAY" Then
                            DOSORM()
                        End If
                    End If
                    Rs5.AddNew()
                    Dim C As Integer
                    For C = 0 To 121
                        Rs5.Fields.Item(C).Value = Rs7.Fields.Item(C).Value
                    Next
                    Rs5.Fields.Item("ITMREC").Value = Rs5.RecordCount + 1
                    Dim CD As Integer
                    For CD = 1 To 123
                        If IsDBNull(Rs5.Fields.Item(CD).Value) Then
                            If Rs5.Fields.Item(CD).Type = 202 Then
                                Rs5.Fields.Item(CD).Value = ""
                            Else
                                Rs5.Fields.Item(CD).Value = 0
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
                    ' OPKPI moves to the current row's PINO; OFA and OPKBT keep their values.
                    OPKPI = PKPI
                End If
            Else
                ' The factory changed, and the run for OFA and OPKPI is finished with the same
                ' steps. Here DOSORM follows CacS1, CacS2 and CacS3 alike when PRTFORM is PAY.
                If RsOp6 = "N" Then
                    If Trim(OPKPI) <> "" Then
                        ExpTableStru.PINO2 = OPKPI
                        OpenRs6()
                    End If
                End If
                ExpTableStru.MFA = ACFA
                OpenFaAcnt()
                ExpTableStru.MFA = OFA
                Rs7.Requery()
                Rs7.Index = "PINUMBER"
                Rs7.Seek(OPKPI, SeekEnum.adSeekFirstEQ)
                If Not Rs7.EOF Then
                    CacS1()
                    If ExpTableStru.PRTFORM = "PAY" Then
                        DOSORM()
                    End If
                    ADN = " "
                    While True
                        If Rs7.Fields.Item("PINUMBER").Value = OPKPI Then
                            If IsDBNull(Rs7.Fields.Item("PKNO").Value) OrElse Trim(Rs7.Fields.Item("PKNO").Value) = "" Then
                                CacS2()
                                If ExpTableStru.PRTFORM = "PAY" Then
                                    DOSORM()
                                End If
                                ADN = "N"
                                Exit While
                            Else
                                If Rs7.Fields.Item("PKNO").Value = OPKBT Then
                                    CacS2()
                                    If ExpTableStru.PRTFORM = "PAY" Then
                                        DOSORM()
                                    End If
                                    ADN = "N"
                                    Exit While
                                Else
                                    Rs7.MoveNext()
                                    If Rs7.EOF Then
                                        Rs7.AddNew()
                                        CacS3()
                                        Rs7.Update()
                                        AllNetAmt = AllNetAmt + Rs7.Fields.Item("UNNETAMT").Value
                                        AllTaxAmt = AllTaxAmt + Rs7.Fields.Item("UNTAXAMT").Value
                                        AllTtlAmt = AllTtlAmt + Rs7.Fields.Item("UNINVAMT").Value
                                        If ExpTableStru.PRTFORM = "PAY" Then
                                            DOSORM()
                                        End If
                                        ADN = "N"
                                        Exit While
                                    End If
                                End If
                            End If
                        Else
                            If ADN <> "N" Then
                                Rs7.AddNew()
                                CacS3()
                                Rs7.Update()
                                AllNetAmt = AllNetAmt + Rs7.Fields.Item("UNNETAMT").Value
                                AllTaxAmt = AllTaxAmt + Rs7.Fields.Item("UNTAXAMT").Value
                                AllTtlAmt = AllTtlAmt + Rs7.Fields.Item("UNINVAMT").Value
                                If ExpTableStru.PRTFORM = "PAY" Then
                                    DOSORM()
                                End If
                            End If
                            ADN = " "
                            Exit While
                        End If
                    End While
                Else
                    Rs7.AddNew()
                    CacS3()
                    Rs7.Update()
                    AllNetAmt = AllNetAmt + Rs7.Fields.Item("UNNETAMT").Value
                    AllTaxAmt = AllTaxAmt + Rs7.Fields.Item("UNTAXAMT").Value
                    AllTtlAmt = AllTtlAmt + Rs7.Fields.Item("UNINVAMT").Value
                    If ExpTableStru.PRTFORM = "PAY" Then
                        DOSORM()
                    End If
                End If
                Rs5.AddNew()
                Dim C As Integer
                For C = 0 To 121
                    Rs5.Fields.Item(C).Value = Rs7.Fields.Item(C).Value
                Next
                Rs5.Fields.Item("ITMREC").Value = Rs5.RecordCount + 1
                Dim CD As Integer
                For CD = 1 To 123
                    If IsDBNull(Rs5.Fields.Item(CD).Value) Then
                        If Rs5.Fields.Item(CD).Type = 202 Then
                            Rs5.Fields.Item(CD).Value = ""
                        Else
                            Rs5.Fields.Item(CD).Value = 0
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
                ' OPKPI takes PKPI, which was read from this row when the previous pass advanced
                ' to it.
                OPKPI = PKPI
                ' OFA and MFA move to the current row's factory. The row is not advanced, so the
                ' next pass begins its run with the new keys.
                If Not IsDBNull(Rs4.Fields.Item("FCTY").Value) AndAlso Trim(Rs4.Fields.Item("FCTY").Value) <> "" Then
                    OFA = Rs4.Fields.Item("FCTY").Value
                Else
                    OFA = ""
                End If
                ExpTableStru.MFA = OFA
            End If
        End While
        ' After every run is done, only PRTFORM CAC has further steps. IOON Y runs InOutFee;
        ' otherwise PORN Y runs AmtPrt, except when CaseType is HKS and Text55 holds 3. With
        ' neither flag set, the recordsets are closed, a done message is shown, and the form
        ' closes and shows EXPALL.
        If ExpTableStru.PRTFORM = "CAC" Then
            ' Both flag tests trim the value and accept Y in either case.
            If Trim(IOON) = "Y" Or Trim(IOON) = "y" Then
                InOutFee()
            ElseIf Trim(PORN) = "Y" Or Trim(PORN) = "y" Then
                If CaseType = "HKS" Then
                    If Trim(Text55.Text) = "3" Then
                    Else
                        AmtPrt()
                    End If
                Else
                    AmtPrt()
                End If
            Else
                ' Rs5, Rs4 and Rs1 are closed together with their connections, and their RsOp
                ' flags are set to N before CloseRsConn runs.
                Rs5.Close()
                Conn5.Close()
                RsOp5 = "N"
                Rs4.Close()
                Conn4.Close()
                RsOp4 = "N"
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
                MsgBox("處理好了 !!!!", MsgBoxStyle.OkOnly)
                CloseRsConn()
                Me.Close()
                EXPALL.Show()
            End If
        Else
        End If
    End Sub
End Class
