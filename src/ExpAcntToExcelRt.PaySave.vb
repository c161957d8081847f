' Records two checks from a payment screen against payable records and rolls paid and advance
' amounts into group totals. PaySave reads check number, amount, bank and account for each of two
' checks from ExpModule1.Text1, then finds the Rs5 record whose CODE equals OFA. With SORM "2" it
' writes that one record. Otherwise it walks every Rs5 record with that code, sharing the check
' total and the remaining advance across them in index order. After each Rs5 write it calls
' OpenFaAcnt, copies the same values into the matching Rs7 row by PINUMBER and PKNO, then stores
' the PINUMBER group's paid total and advance balance on every row of that group.
Imports ADODB
Partial Public Class ExpAcntToExcelRt
    Inherits System.Windows.Forms.Form

    Public Sub PaySave()
        ExpTableStru.MFA = OFA
        MCHKN = Trim(ExpModule1.Text1(0).Text)
        ' An amount box that is not numeric, including an empty one, counts as 0. A numeric one is
        ' stored through the one-decimal format pattern.
        If Not IsNumeric(ExpModule1.Text1(1).Text) Then
            MCHKA = 0
        Else
            MCHKA = Format(ExpModule1.Text1(1).Text, "#######0.0")
        End If
        MCHKB = Trim(ExpModule1.Text1(2).Text)
        MCHKC = Trim(ExpModule1.Text1(3).Text)
        MCHKN2 = Trim(ExpModule1.Text1(4).Text)
        If Not IsNumeric(ExpModule1.Text1(5).Text) Then
            MCHKA2 = 0
        Else
            MCHKA2 = Format(ExpModule1.Text1(5).Text, "#######0.0")
        End If
        MCHKB2 = Trim(ExpModule1.Text1(6).Text)
        MCHKC2 = Trim(ExpModule1.Text1(7).Text)
        OCHKN = Trim(OCHKN)
        OCHKA = Format(OCHKA, "#######0.0")
        OCHKB = Trim(OCHKB)
        OCHKC = Trim(OCHKC)


        OCHKN2 = Trim(OCHKN2)
        OCHKA2 = Format(OCHKA2, "#######0.0")
        OCHKB2 = Trim(OCHKB2)
        OCHKC2 = Trim(OCHKC2)

        Rs5.Index = "CODE"
        ' OFA must name a CODE present in Rs5, because the fields below are read right after Seek
        ' with no EOF check.
        Rs5.Seek(ExpTableStru.MFA)
        ' MADR and MADU hold the record's advance balance and advance used before this save. The
        ' allocation below splits their sum against BRDPAY.
        MADR = Rs5!ADVREST
        MADU = Rs5!ADVUSED
        ExpTableStru.MFA = Rs5!CODE
        PKPI = Rs5!PINUMBER
        PKBT = Rs5!PKNO
        Dim TXADR, TXADU As Double
        ' In the SORM "2" path MBEPAY and BRDPAY are read but never set here, so they must already
        ' hold this record's amounts. A record already marked "J" by the batch path is left
        ' unchanged.
        If Trim(SORM) = "2" Then
            If Trim(Rs5!PAIDMRK) = "J" Then
                Exit Sub
            Else
                ' If the two checks together exceed MBEPAY, the method shows a message, moves
                ' focus to List2 and returns before any field is written.
                If MCHKA + MCHKA2 > MBEPAY Then MsgBox("付款金額已經超過應付總額了 !!! ") : List2.Focus() : Exit Sub
                Rs5!CHKNBR = MCHKN
                Rs5!CHKAMT = MCHKA
                Rs5!CHKBNK = MCHKB
                Rs5!CHKACNT = MCHKC

                Rs5!CHKNB2 = MCHKN2
                Rs5!CHKAM2 = MCHKA2
                Rs5!CHKBN2 = MCHKB2
                Rs5!CHKACN2 = MCHKC2
                Rs5!UNINVNBR = MINVNB
                ' PPAIDAMT is capped at MBEPAY. With MBEPAY 600, checks of 500 and 300 give 600,
                ' while checks of 200 and 100 give 300.
                If (MCHKA + MCHKA2) >= MBEPAY Then
                    Rs5!PPAIDAMT = MBEPAY
                Else
                    Rs5!PPAIDAMT = MCHKA + MCHKA2
                End If
                ' The advance is split so ADVUSED plus ADVREST keeps the same total. For example,
                ' MADR 300, MADU 100 and BRDPAY 250 give ADVUSED 250 and ADVREST 150. MADR 100,
                ' MADU 50 and BRDPAY 200 give ADVUSED 150 and ADVREST 0.
                If (MADR + MADU) >= BRDPAY Then
                    Rs5!ADVUSED = BRDPAY
                    Rs5!ADVREST = MADR - (BRDPAY - MADU)
                Else
                    Rs5!ADVUSED = MADU + MADR
                    Rs5!ADVREST = 0
                End If
                ' A nonzero check total marks the record "*" and "S". A zero total clears both
                ' marks.
                If MCHKA + MCHKA2 <> 0 Then
                    Rs5!SENDMRK = "*"
                    Rs5!PAIDMRK = "S"
                Else
                    Rs5!SENDMRK = ""
                    Rs5!PAIDMRK = ""
                End If
                Rs5.Update()
                ACFA = ExpTableStru.MFA
                ' ACFA is set just before OpenFaAcnt. Rs7 and Conn7 are then used and closed at
                ' the end of this branch, so each save reopens them.
                Call OpenFaAcnt()
                Rs7.Requery()
                Rs7.Index = "PINUMBER"
                ' After Seek on the PINUMBER index, rows with the same PINUMBER follow one
                ' another. The loop therefore stops at the first row with another PINUMBER by
                ' stepping past the last row to EOF.
                Rs7.Seek(PKPI)
                If Rs7.EOF <> True Then
                    MTPAID = 0
                    MTUSED = 0
                    Do While Rs7.EOF <> True
                        ' Only the row whose PKNO also matches gets the check data. MTPAID and
                        ' MTUSED add up PPAIDAMT and ADVUSED over every row of the PINUMBER.
                        If Rs7!PKNO = PKBT And Rs7!PINUMBER = PKPI Then
                            For I As Integer = 0 To Rs7.Fields.Count - 1
                                ' Null fields are filled before Update so the sums below never add
                                ' DBNull. A text field gets an empty string and any other type
                                ' gets 0.
                                If IsDBNull(Rs7.Fields(I)) = True Then
                                    If Rs7.Fields(I).Type = DataTypeEnum.adVarWChar Then
                                        Rs7.Fields(I).Value = ""
                                    Else
                                        Rs7.Fields(I).Value = 0
                                    End If
                                End If
                            Next
                            Rs7!CHKNBR = MCHKN
                            Rs7!CHKAMT = MCHKA
                            Rs7!CHKBNK = MCHKB
                            Rs7!CHKACNT = MCHKC

                            Rs7!CHKNB2 = MCHKN2
                            Rs7!CHKAM2 = MCHKA2
                            Rs7!CHKBN2 = MCHKB2
                            Rs7!CHKACN2 = MCHKC2
                            Rs7!UNINVNBR = MINVNB
                            If (MCHKA + MCHKA2) >= MBEPAY Then
                                Rs7!PPAIDAMT = MBEPAY
                            Else
                                Rs7!PPAIDAMT = (MCHKA + MCHKA2)
                            End If
                            If (MADR + MADU) >= BRDPAY Then
                                Rs7!ADVUSED = BRDPAY
                                Rs7!ADVREST = MADR - (BRDPAY - MADU)
                            Else
                                Rs7!ADVUSED = MADU + MADR
                                Rs7!ADVREST = 0
                            End If
                            If MCHKA + MCHKA2 <> 0 Then
                                Rs7!PAIDMRK = "S"
                            Else
                                Rs7!PAIDMRK = ""
                            End If
                            Rs7.Update()
                            MTPAID = MTPAID + Rs7!PPAIDAMT
                            MTUSED = MTUSED + Rs7!ADVUSED
                            Rs7.MoveNext()
                        Else
                            If Rs7!PINUMBER <> PKPI Then
                                Rs7.MoveLast()
                                Rs7.MoveNext()
                            Else
                                ' A row of the same PINUMBER with another PKNO keeps its values,
                                ' apart from null filling, but still counts toward the totals.
                                For I As Integer = 0 To Rs7.Fields.Count - 1
                                    If IsDBNull(Rs7.Fields(I)) = True Then
                                        If Rs7.Fields(I).Type = DataTypeEnum.adVarWChar Then
                                            Rs7.Fields(I).Value = ""
                                        Else
                                            Rs7.Fields(I).Value = 0
                                        End If
                                    End If
                                Next
                                Rs7.Update()
                                MTPAID = MTPAID + Rs7!PPAIDAMT
                                MTUSED = MTUSED + Rs7!ADVUSED
                                Rs7.MoveNext()
                            End If
                        End If
                    Loop
                    ' A second pass is needed because the totals are known only after the first.
                    ' Two rows paying 400 and 200, using 50 and 0 of an ADVAMT of 100, each end
                    ' with PAIDAMT 600 and ADVREST 50.
                    Rs7.Requery()
                    Rs7.Index = "PINUMBER"
                    Rs7.Seek(PKPI)
                    Do While Rs7.EOF <> True
                        If Rs7!PINUMBER = PKPI Then
                            For I As Integer = 0 To Rs7.Fields.Count - 1
                                If IsDBNull(Rs7.Fields(I)) = True Then
                                    If Rs7.Fields(I).Type = DataTypeEnum.adVarWChar Then
                                        Rs7.Fields(I).Value = ""
                                    Else
                                        Rs7.Fields(I).Value = 0
                                    End If
                                End If
                            Next
                            Rs7!PAIDAMT = MTPAID
                            Rs7!ADVREST = Rs7!ADVAMT - MTUSED
                            Rs7.Update()
                            Rs7.MoveNext()
                        Else
                            Rs7.MoveLast()
                            Rs7.MoveNext()
                        End If
                    Loop
                End If
                ' These close even when Seek found no Rs7 row.
                Rs7.Close()
                Conn7.Close()
            End If
        Else
            ' In the batch path, TRESTA starts as both check amounts and is checked against
            ' GBEPAY, not MBEPAY. It is then reduced by each record's MBEPAY.
            TRESTA = MCHKA + MCHKA2
            If TRESTA > GBEPAY Then MsgBox("付款金額已經超過應付總額了 !!! ") : List2.Focus() : Exit Sub
            ' Seek's default option lands on the first record with the code, so the walk covers
            ' every record of that code.
            Rs5.Requery()
            Rs5.Index = "CODE"
            Rs5.Seek(ExpTableStru.MFA)
            ExpTableStru.MFA = Rs5!CODE
            ' OFA keeps the code for the loop's stop test. MFA keeps it for the final totals pass.
            OFA = Rs5!CODE
            TXADR = 0
            TXADU = 0
            ' The loop ends at EOF or at the first record with another code. MADR carries the
            ' unspent advance from record to record, while MADU is reloaded from each record.
            Do While True
                PKPI = Rs5!PINUMBER
                PKBT = Rs5!PKNO
                If Rs5!CODE = OFA Then
                    MADU = Rs5!ADVUSED
                    ' When TXJN is "Y" or "y", UNTAXAMT is left out of both amounts. BRDPAY is the
                    ' record's gross amount due, and MBEPAY also subtracts ADVREST and ADVUSED.
                    If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                        MBEPAY = Rs5!PSHAMT - Rs5!PDCNTAMT - Rs5!ADVREST - Rs5!ADVUSED - Rs5!OTINA - Rs5!OTINB + Rs5!OTOUTA + Rs5!OUOUTB
                        BRDPAY = Rs5!PSHAMT - Rs5!PDCNTAMT - Rs5!OTINA - Rs5!OTINB + Rs5!OTOUTA + Rs5!OUOUTB
                    Else
                        MBEPAY = Rs5!PSHAMT - Rs5!PDCNTAMT + Rs5!UNTAXAMT - Rs5!ADVREST - Rs5!ADVUSED - Rs5!OTINA - Rs5!OTINB + Rs5!OTOUTA + Rs5!OUOUTB
                        BRDPAY = Rs5!PSHAMT - Rs5!PDCNTAMT + Rs5!UNTAXAMT - Rs5!OTINA - Rs5!OTINB + Rs5!OTOUTA + Rs5!OUOUTB
                    End If
                    ' MBEPAY is floored at 0. For example, BRDPAY 500 with ADVREST 300 and ADVUSED
                    ' 250 gives -50, which becomes 0, so this record takes no check money.
                    If MBEPAY < 0 Then
                        MBEPAY = 0
                    Else
                        MBEPAY = MBEPAY
                    End If

                    Rs5!CHKNBR = MCHKN
                    Rs5!CHKAMT = MCHKA
                    Rs5!CHKBNK = MCHKB
                    Rs5!CHKACNT = MCHKC
                    Rs5!CHKNB2 = MCHKN2
                    Rs5!CHKAM2 = MCHKA2
                    Rs5!CHKBN2 = MCHKB2
                    Rs5!CHKACN2 = MCHKC2
                    Rs5!UNINVNBR = MINVNB
                    ' PPAIDAMT takes the smaller of TRESTA and MBEPAY. It becomes 0 once TRESTA is
                    ' used up or negative.
                    If TRESTA >= MBEPAY Then
                        Rs5!PPAIDAMT = MBEPAY
                    ElseIf TRESTA > 0 Then
                        Rs5!PPAIDAMT = TRESTA
                    Else
                        Rs5!PPAIDAMT = 0
                    End If
                    ' This uses the same split as the single-record path, but MADR is the advance
                    ' still unspent after the earlier records of this code.
                    If (MADR + MADU) >= BRDPAY Then
                        Rs5!ADVUSED = BRDPAY
                        Rs5!ADVREST = MADR - (BRDPAY - MADU)
                    Else
                        Rs5!ADVUSED = MADU + MADR
                        Rs5!ADVREST = 0
                    End If
                    ' The batch path marks records "J", which makes a later SORM "2" save skip
                    ' them.
                    If MCHKA + MCHKA2 <> 0 Then
                        Rs5!PAIDMRK = "J"
                        Rs5!SENDMRK = "J"
                    Else
                        Rs5!PAIDMRK = ""
                        Rs5!SENDMRK = ""
                    End If
                    Rs5.Update()
                    ' TXADR and TXADU add up paid and used amounts over the code's records for the
                    ' final pass.
                    TXADR = TXADR + Rs5!PPAIDAMT
                    TXADU = TXADU + Rs5!ADVUSED
                    ACFA = ExpTableStru.MFA
                    Call OpenFaAcnt()
                    Rs7.Requery()
                    Rs7.Index = "PINUMBER"
                    Rs7.Seek(PKPI)
                    If Rs7.EOF <> True Then
                        MTPAID = 0
                        MTUSED = 0
                        Do While Rs7.EOF <> True
                            If Rs7!PKNO = PKBT And Rs7!PINUMBER = PKPI Then
                                For I As Integer = 0 To Rs7.Fields.Count - 1
                                    If IsDBNull(Rs7.Fields(I)) = True Then
                                        If Rs7.Fields(I).Type = DataTypeEnum.adVarWChar Then
                                            Rs7.Fields(I).Value = ""
                                        Else
                                            Rs7.Fields(I).Value = 0
                                        End If
                                    End If
                                Next
                                Rs7!CHKNBR = MCHKN
                                Rs7!CHKAMT = MCHKA
                                Rs7!CHKBNK = MCHKB
                                Rs7!CHKACNT = MCHKC

                                Rs7!CHKNB2 = MCHKN2
                                Rs7!CHKAM2 = MCHKA2
                                Rs7!CHKBN2 = MCHKB2
                                Rs7!CHKACN2 = MCHKC2
                                Rs7!UNINVNBR = MINVNB
                                If TRESTA >= MBEPAY Then
                                    Rs7!PPAIDAMT = MBEPAY
                                ElseIf TRESTA > 0 Then
                                    Rs7!PPAIDAMT = TRESTA
                                Else
                                    Rs7!PPAIDAMT = 0
                                End If
                                If (MADR + MADU) >= BRDPAY Then
                                    Rs7!ADVUSED = BRDPAY
                                    Rs7!ADVREST = MADR - (BRDPAY - MADU)
                                Else
                                    Rs7!ADVUSED = MADU + MADR
                                    Rs7!ADVREST = 0
                                End If
                                If MCHKA + MCHKA2 <> 0 Then
                                    Rs7!PAIDMRK = "J"
                                Else
                                    Rs7!PAIDMRK = ""
                                End If
                                Rs7.Update()
                                MTPAID = MTPAID + Rs7!PPAIDAMT
                                MTUSED = MTUSED + Rs7!ADVUSED
                                Rs7.MoveNext()
                            Else
                                If Rs7!PINUMBER <> PKPI Then
                                    Rs7.MoveLast()
                                    Rs7.MoveNext()
                                Else
                                    For I As Integer = 0 To Rs7.Fields.Count - 1
                                        If IsDBNull(Rs7.Fields(I)) = True Then
                                            If Rs7.Fields(I).Type = DataTypeEnum.adVarWChar Then
                                                Rs7.Fields(I).Value = ""
                                            Else
                                                Rs7.Fields(I).Value = 0
                                            End If
                                        End If
                                    Next
                                    Rs7.Update()
                                    MTPAID = MTPAID + Rs7!PPAIDAMT
                                    MTUSED = MTUSED + Rs7!ADVUSED
                                    Rs7.MoveNext()
                                End If
                            End If
                        Loop
                        Rs7.Requery()
                        Rs7.Requery()
                        Rs7.Index = "PINUMBER"
                        Rs7.Seek(PKPI)
                        Do While Rs7.EOF <> True
                            If Rs7!PINUMBER = PKPI Then
                                For I As Integer = 0 To Rs7.Fields.Count - 1
                                    If IsDBNull(Rs7.Fields(I)) = True Then
                                        If Rs7.Fields(I).Type = DataTypeEnum.adVarWChar Then
                                            Rs7.Fields(I).Value = ""
                                        Else
                                            Rs7.Fields(I).Value = 0
                                        End If
                                    End If
                                Next
                                Rs7!PAIDAMT = MTPAID
                                Rs7!ADVREST = Rs7!ADVAMT - MTUSED
                                Rs7.Update()
                                Rs7.MoveNext()
                            Else
                                Rs7.MoveLast()
                                Rs7.MoveNext()
                            End If
                        Loop
                    End If
                    Rs7.Close()
                    Conn7.Close()
                    ' TRESTA is reduced by MBEPAY even when less was paid. For 1000 against MBEPAY
                    ' 600 and then 700, the records get 600 and 400, TRESTA ends at -300, and
                    ' later records get 0.
                    TRESTA = TRESTA - MBEPAY
                    ' This reads the ADVUSED just written. Subtracting the old MADU leaves the
                    ' advance newly used on this record. For MADR 300, MADU 100 and ADVUSED 250,
                    ' MADR becomes 150, which matches the ADVREST written.
                    MADR = MADR - (Rs5!ADVUSED - MADU)
                    Rs5.MoveNext()
                    If Rs5.EOF = True Then Exit Do
                Else
                    Exit Do
                End If
            Loop
            ' The final pass puts PAIDAMT = TXADR and ADVREST = ADVAMT - TXADU on every record of
            ' the code, as Rs7 does for each PINUMBER group.
            Rs5.Requery()
            Rs5.Index = "CODE"
            Rs5.Seek(ExpTableStru.MFA)
            Do While Rs5.EOF <> True
                If Rs5!CODE = ExpTableStru.MFA Then
                    Rs5!PAIDAMT = TXADR
                    Rs5!ADVREST = Rs5!ADVAMT - TXADU
                    Rs5.Update()
                    Rs5.MoveNext()
                Else
                    ' MoveLast followed by MoveNext reaches EOF, which ends the loop once records
                    ' of another code begin.
                    Rs5.MoveLast()
                    Rs5.MoveNext()
                End If
            Loop
        End If
    End Sub

End Class
