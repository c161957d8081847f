' Walks Rs4 in FCTYPINO index order and groups adjacent rows that share FCTY and PINO, summing
' rounded cost times shipped quantity into SAMT for each group. At each group break it opens Rs6
' for the group's PINO, calls CacS1, then seeks Rs5 by (ACFA, OPKPI): a missing row is added blank
' and passed to CacS3, while an existing row goes to CacS2. Each group's UNNETAMT, UNTAXAMT and
' UNINVAMT are added to the All* totals. After the loop, PRTFORM, IOON, PORN and CaseType decide
' between InOutFee, AmtPrt, or closing the recordsets and returning to EXPALL.
Partial Public Class ExpAcntToExcel
    Inherits Form

    Public Sub AcntCac()
        AllNetAmt = 0 : AllTaxAmt = 0 : AllTtlAmt = 0
        Call OpenRs8()
        Call OpenRs9()
        MTN = "D"
        Call OpenTemOdracnt()
        Rs4.Requery()
        Rs4.Index = "FCTYPINO"
        SAMT = 0
        If Not (Rs4.BOF And Rs4.EOF) Then
            Rs4.MoveLast()
            If Not IsDBNull(Rs4.Fields("FCTY").Value) Then LASTMFA = Rs4.Fields("FCTY").Value Else LASTMFA = ""
            ' The keys of the first row seed OFA and OPKPI, so the first loop pass matches and
            ' starts summing instead of closing an empty group.
            Rs4.MoveFirst()
            If Not IsDBNull(Rs4.Fields("FCTY").Value) AndAlso Not Trim$(Rs4.Fields("FCTY").Value) = "" Then
                OFA = Rs4.Fields("FCTY").Value
            Else
                OFA = ""
            End If
            If Not IsDBNull(Rs4.Fields("PINO").Value) AndAlso Not Trim$(Rs4.Fields("PINO").Value) = "" Then
                OPKPI = Rs4.Fields("PINO").Value
            Else
                OPKPI = ""
            End If
            If Not IsDBNull(Rs4.Fields("PKNO").Value) AndAlso Not Trim$(Rs4.Fields("PKNO").Value) = "" Then
                OPKBT = Rs4.Fields("PKNO").Value
            Else
                OPKBT = ""
            End If
        End If
        RsOp6 = "N"
        Me.Refresh()
        Do While Not Rs4.EOF
            If Not IsDBNull(Rs4.Fields("FCTY").Value) AndAlso Not Trim$(Rs4.Fields("FCTY").Value) = "" Then
                MFA = Rs4.Fields("FCTY").Value
            Else
                MFA = ""
            End If
            ' ACFA is taken from the group being closed (OFA), not the current row, and a blank
            ' factory becomes "NONE" for the Rs5 key.
            If OFA = "" Then ACFA = "NONE" Else ACFA = OFA
            If Not IsDBNull(Rs4.Fields("PINO").Value) AndAlso Not Trim$(Rs4.Fields("PINO").Value) = "" Then
                PKPI = Rs4.Fields("PINO").Value
            Else
                PKPI = ""
            End If
            ' For rows (A,P1),(A,P1),(A,P2), the first two are summed. The third closes group A/P1
            ' without moving the cursor, so the same row is read again on the next pass and starts
            ' group A/P2.
            If MFA = OFA And PKPI = OPKPI Then
                ' Format rounds CST to three decimals before multiplying, so CST 1.23456 with
                ' PSHQTY 10 gives 1.235*10 = 12.35.
                SAMT = SAMT + (CDbl(Format(Rs4.Fields("CST").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value)
                Rs4.MoveNext()
                ' On the last row no later key change can close the group, so it is closed here.
                If Rs4.EOF Then
                    If RsOp6 = "N" Then
                        If Not Trim(OPKPI) = "" Then
                            PINO2 = OPKPI
                            Call OpenRs6()
                        End If
                    End If
                    Call CacS1()
                    Rs5.Requery()
                    Rs5.Index = "CODEPINO"
                    Rs5.Seek(New Object() {ACFA, OPKPI}, ADODB.SeekEnum.adSeekFirstEQ)
                    If Rs5.EOF Then
                        Rs5.AddNew()
                        ' Type 202 is ADO's adVarWChar, so text fields start as "" and all other
                        ' fields start as 0, which leaves no nulls for CacS3.
                        For I As Integer = 0 To Rs5.Fields.Count - 1
                            If Rs5.Fields(I).Type = 202 Then
                                Rs5.Fields(I).Value = ""
                            Else
                                Rs5.Fields(I).Value = 0
                            End If
                        Next
                        ' ITMREC is taken from the record count before the new row is saved, so it
                        ' follows on from the rows already present.
                        Rs5.Fields("ITMREC").Value = Rs5.RecordCount + 1
                        Rs5.Update()
                        Call CacS3()
                    Else
                        Call CacS2()
                    End If
                    AllNetAmt = AllNetAmt + Rs5.Fields("UNNETAMT").Value
                    AllTaxAmt = AllTaxAmt + Rs5.Fields("UNTAXAMT").Value
                    AllTtlAmt = AllTtlAmt + Rs5.Fields("UNINVAMT").Value
                    Rs6.Close() : Conn6.Close() : RsOp6 = "N"
                    ' MoveLast followed by MoveNext forces EOF, which ends the loop after the
                    ' final group.
                    Rs4.MoveLast()
                    Rs4.MoveNext()
                End If
            Else
                If RsOp6 = "N" Then
                    If Not Trim(OPKPI) = "" Then
                        PINO2 = OPKPI
                        Call OpenRs6()
                    End If
                End If
                Call CacS1()
                Rs5.Requery()
                Rs5.Index = "CODEPINO"
                Rs5.Seek(New Object() {ACFA, OPKPI}, ADODB.SeekEnum.adSeekFirstEQ)
                If Rs5.EOF Then
                    Rs5.AddNew()
                    For I As Integer = 0 To Rs5.Fields.Count - 1
                        If Rs5.Fields(I).Type = 202 Then
                            Rs5.Fields(I).Value = ""
                        Else
                            Rs5.Fields(I).Value = 0
                        End If
                    Next
                    Rs5.Fields("ITMREC").Value = Rs5.RecordCount + 1
                    Rs5.Update() : Call CacS3()
                Else
                    Call CacS2()
                End If
                Rs6.Close() : Conn6.Close() : RsOp6 = "N"
                AllNetAmt = AllNetAmt + Rs5.Fields("UNNETAMT").Value
                AllTaxAmt = AllTaxAmt + Rs5.Fields("UNTAXAMT").Value
                AllTtlAmt = AllTtlAmt + Rs5.Fields("UNINVAMT").Value
                ' SAMT is reset and the current row's keys become the open group. The row itself
                ' is then summed on the next pass, because Rs4 was not advanced.
                SAMT = 0
                OFA = MFA
                OPKPI = PKPI
            End If
        Loop
        If PRTFORM = "CAC" Then
            If Trim$(IOON) = "Y" Or Trim$(IOON) = "y" Then
                Call InOutFee()
            Else
                If Trim(PORN) = "Y" Or Trim$(PORN) = "y" Then
                    If CaseType = "HKS" Then
                        ' For HKS cases, a value of "3" in Text5(5) skips printing entirely.
                        If Trim$(Text5(5).Text) = "3" Then
                        Else
                            AmtPrt()
                        End If
                    Else
                        AmtPrt()
                    End If
                Else
                    ' This branch is reached only when neither the in/out fee step nor printing is
                    ' requested, so here the work ends by closing the recordsets and the form.
                    Rs5.Close() : Conn5.Close() : RsOp5 = "N"
                    Rs4.Close() : Conn4.Close() : RsOp4 = "N"
                    Rs1.Close() : Conn1.Close() : RsOp1 = "N"
                    MsgBox("處理好了 !!!! ")
                    Call CloseRsConn()
                    Me.Close()
                    EXPALL.Show()
                End If
            End If
        Else

        End If
    End Sub

End Class
