' AcntCac walks the Rs4 rows in FCTYPINO index order and groups consecutive rows that share a
' factory (FCTY) and PINO, summing rounded cost times PSHQTY into SAMT. When a group ends, it
' opens Rs6 for that PINO if needed and calls CacS1. It then finds or creates the Rs5 row keyed by
' factory and PINO, and runs CacS3 for a new row or CacS2 for an existing one. The Rs5 amounts are
' added to the All totals, converted by an Rs100 rate when one applies. After the loop, the
' PRTFORM, IOON and PORN flags decide whether to print, post fees, or close everything and return
' to EXPALL.
Imports ADODB
Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Running sum for the group being built, zeroed after each group is posted.
    ''' </summary>
    Dim SAMT As Object
    ''' <summary>
    ''' Factory of the group being accumulated, compared against each row's MFA.
    ''' </summary>
    Dim OFA As String
    Dim PKPI As String
    ''' <summary>
    ''' Factory of the final Rs4 row in index order, or "" when that value is Null.
    ''' </summary>
    Dim LASTMFA As String

    Sub AcntCac()
        ' These totals build up over every group in this run, so they start from zero here.
        AllNetAmt = 0 : AllTaxAmt = 0 : AllTtlAmt = 0
        OpenRs8()
        OpenRs9()
        MTN = "D"
        OpenTemOdracnt()
        ' Grouping only works because the FCTYPINO index keeps rows with equal factory and PINO
        ' next to each other.
        Rs4.Requery()
        Rs4.Index = "FCTYPINO"
        ' Reads the last factory first, then goes back to the start. This is done only when Rs4
        ' has at least one row.
        SAMT = 0
        ' When BOF and EOF are both true the set is empty. OFA, OPKPI and OPKBT then keep whatever
        ' values they held before, and the loop below does nothing.
        If Not (Rs4.BOF And Rs4.EOF) Then
            Rs4.MoveLast()
            If Not IsDBNull(Rs4.Fields("FCTY").Value) Then
                LASTMFA = Rs4.Fields("FCTY").Value
            Else
                LASTMFA = ""
            End If
            Rs4.MoveFirst()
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
        End If
        ' "N" means Rs6 is not open, so OpenRs6 runs before the group is posted.
        RsOp6 = "N"
        While Not Rs4.EOF
            If Not IsDBNull(Rs4.Fields("FCTY").Value) AndAlso Trim(Rs4.Fields("FCTY").Value) <> "" Then
                MFA = Rs4.Fields("FCTY").Value
            Else
                MFA = ""
            End If
            ' ACFA is the group's factory, with a blank factory becoming "NONE", and it serves as
            ' the Rs5 key.
            If OFA = "" Then ACFA = "NONE" Else ACFA = OFA
            If Not IsDBNull(Rs4.Fields("PINO").Value) AndAlso Trim(Rs4.Fields("PINO").Value) <> "" Then
                PKPI = Rs4.Fields("PINO").Value
            Else
                PKPI = ""
            End If

            If MFA = OFA And PKPI = OPKPI Then
                ' Format rounds the cost to three decimals before multiplying. For example, a cost
                ' of 1.23456 becomes 1.235, and times a quantity of 10 gives 12.35.
                SAMT = SAMT + CDbl(Format(Rs4.Fields("CST").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
                Rs4.MoveNext()
                ' No mismatching row follows the last one, so the final group has to be posted
                ' here.
                If Rs4.EOF Then
                    If RsOp6 = "N" Then
                        If Trim(OPKPI) <> "" Then
                            PINO2 = OPKPI
                            OpenRs6()
                        End If
                    End If

                    CacS1()


                    'Cacs2 : 同發票號碼有多筆時
                    Rs5.Requery()
                    Rs5.Index = "CODEPINO"
                    ' Seek option 1 positions on the first row whose key equals (ACFA, OPKPI). EOF
                    ' means no such row exists.
                    Rs5.Seek(New Object() {ACFA, OPKPI}, 1)
                    If Rs5.EOF Then
                        Rs5.AddNew()
                        Dim I As Integer
                        For I = 0 To Rs5.Fields.Count - 1
                            ' Type 202 is ADO's variable-length Unicode string. Text fields start
                            ' blank and every other field starts at zero, so the amount fields
                            ' read below are never Null.
                            If Rs5.Fields(I).Type = 202 Then
                                Rs5.Fields(I).Value = ""
                            Else
                                Rs5.Fields(I).Value = 0
                            End If
                        Next
                        ' ITMREC numbers the new row after the existing ones. If 4 rows exist, it
                        ' gets 5.
                        Rs5.Fields("ITMREC").Value = Rs5.RecordCount + 1
                        Rs5.Update()
                        CacS3()
                    Else
                        CacS2()
                    End If
                    ' A non-blank CDLR that is found in Rs100 scales the amounts by RATE. For
                    ' example, UNNETAMT 100 at RATE 7.8 adds 780. Otherwise the amounts are added
                    ' unchanged.
                    If Trim(Rs5.Fields("CDLR").Value) <> "" Then
                        Rs100.Requery()
                        Rs100.Index = "DLR"
                        Rs100.Seek(Rs5.Fields("CDLR").Value, 1)
                        If Rs100.EOF = False Then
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


                    'EndCacs2
                    Rs6.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn6.Close()
                    RsOp6 = "N"
                    ' This leaves Rs4 past its last row so the While ends.
                    Rs4.MoveLast()
                    Rs4.MoveNext()
                End If
            Else
                ' The current row starts a new group, so the previous group (OFA/OPKPI) is posted
                ' first.
                If RsOp6 = "N" Then
                    If Trim(OPKPI) <> "" Then
                        PINO2 = OPKPI
                        OpenRs6()
                    End If
                End If
                CacS1()
                'Cacs2 : 同發票號碼有多筆時
                Rs5.Requery()
                Rs5.Index = "CODEPINO"
                Rs5.Seek(New Object() {ACFA, OPKPI}, 1)
                If Rs5.EOF Then
                    Rs5.AddNew()
                    Dim I As Integer
                    For I = 0 To Rs5.Fields.Count - 1
                        If Rs5.Fields(I).Type = 202 Then
                            Rs5.Fields(I).Value = ""
                        Else
                            Rs5.Fields(I).Value = 0
                        End If
                    Next
                    Rs5.Fields("ITMREC").Value = Rs5.RecordCount + 1
                    Rs5.Update()
                    CacS3()
                Else
                    CacS2()
                End If
                Rs6.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn6.Close()
                RsOp6 = "N"
                'EndCacs2
                If Trim(Rs5.Fields("CDLR").Value) <> "" Then
                    Rs100.Requery()
                    Rs100.Index = "DLR"
                    Rs100.Seek(Rs5.Fields("CDLR").Value, 1)
                    If Rs100.EOF = False Then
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
                ' Rs4 is not advanced here, so the next pass re-reads this row. Because it now
                ' matches, it is added to SAMT. For rows (A,P1), (A,P1), (B,P2): the third row
                ' posts A/P1, switches to B/P2, and is then summed and posted at EOF.
                SAMT = 0
                OFA = MFA
                OPKPI = PKPI

            End If

        End While
        ' The follow-up steps run only for the CAC form.
        If PRTFORM = "CAC" Then
            If Trim(IOON) = "Y" Or Trim(IOON) = "y" Then
                InOutFee()
            Else
                If Trim(PORN) = "Y" Or Trim(PORN) = "y" Then
                    If CaseType = "HKS" Then
                        ' An HKS case with Text55 set to "3" skips AmtPrt entirely.
                        If Trim(Text55.Text) = "3" Then
                        Else
                            AmtPrt()
                        End If
                    Else
                        AmtPrt()
                    End If
                Else
                    ' With no print requested, the recordsets and connections are closed and
                    ' flagged "N" before the form closes and EXPALL is shown.
                    Rs5.Close()
                    Conn5.Close()
                    RsOp5 = "N"
                    Rs4.Close()
                    Conn4.Close()
                    RsOp4 = "N"
                    Rs1.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()
                    RsOp1 = "N"
                    MsgBox("處理好了 !!!!")
                    CloseRsConn()
                    Me.Close()

                    EXPALL.Show()
                End If
            End If
        Else
        End If

    End Sub

End Class
