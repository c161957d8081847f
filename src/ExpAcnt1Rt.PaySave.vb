' Records a cheque payment, with a domestic and a foreign part, from the form's text boxes into
' payable rows of Rs5 and copies it into the matching rows of Rs7. It then writes the paid and
' advance totals back to each row group. When SORM is "2", one Rs5 row is paid against MBEPAY and
' BRDPAY, which must already be set. Otherwise the combined amount is spread over consecutive Rs5
' rows that share one CODE, and MBEPAY and BRDPAY are recomputed for each row. State moves between
' steps through class-level variables, and each Rs7 pass needs OpenFaAcnt to run first, because
' Rs7 and Conn7 are closed after every pass.
Imports ADODB

Partial Public Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form

    Public Sub PaySave()
        MFA = OFA
        MCHKN = Trim(Text10.Text)
        ' A blank or non-numeric amount counts as a payment of 0, so the zero tests further down
        ' clear the paid marks instead of setting them.
        If Not IsNumeric(Text11.Text) Then
            MCHKA = 0
        Else
            MCHKA = Format(Text11.Text, "#######0.0")
        End If
        MCHKB = Trim(Text12.Text)
        MCHKC = Trim(Text13.Text)
        MCHKN2 = Trim(Text14.Text)
        If Not IsNumeric(Text15.Text) Then
            MCHKA2 = 0
        Else
            MCHKA2 = Format(Text15.Text, "#######0.0")
        End If
        MCHKB2 = Trim(Text16.Text)
        MCHKC2 = Trim(Text17.Text)
        OCHKN = Trim(OCHKN)
        ' The stored values are trimmed and formatted the same way as the form values, one decimal
        ' place with at least one integer digit; for example 1234.56 becomes "1234.6" and 0
        ' becomes "0.0".
        OCHKA = Format(CDbl(OCHKA), "#######0.0")
        OCHKB = Trim(OCHKB)
        OCHKC = Trim(OCHKC)
        OCHKN2 = Trim(OCHKN2)
        OCHKA2 = Format(CDbl(OCHKA2), "#######0.0")
        OCHKB2 = Trim(OCHKB2)
        OCHKC2 = Trim(OCHKC2)
        ' Seek needs the CODE index set first; adSeekFirstEQ lands on the first row whose CODE
        ' equals MFA.
        Rs5.Index = "CODE"
        Rs5.Seek(MFA, SeekEnum.adSeekFirstEQ)
        ' Snapshot of the row's remaining and used advance and its PINUMBER and PKNO keys; the
        ' keys are what locate the matching Rs7 rows later.
        MADR = Rs5.Fields("ADVREST").Value
        MADU = Rs5.Fields("ADVUSED").Value
        MFA = Rs5.Fields("CODE").Value
        PKPI = Rs5.Fields("PINUMBER").Value
        PKBT = Rs5.Fields("PKNO").Value
        Dim RESTA, VADVUSED As Double
        ' SORM "2" pays a single row; any other value spreads the amount over all rows of the
        ' CODE.
        If Trim(SORM) = "2" Then
            ' A row already marked "J" by the multi-row branch is left untouched here.
            If Trim(Rs5.Fields("PAIDMRK").Value) = "J" Then
            Else
                ' An amount above MBEPAY shows an over-payment message and returns focus to List2
                ' without writing anything.
                If MCHKA + MCHKA2 > MBEPAY Then
                    MsgBox("付款金額已經超過應付總額了 !!!")
                    List2.Focus()
                Else
                    '本國幣
                    Rs5.Fields("CHKNBR").Value = MCHKN
                    Rs5.Fields("CHKAMT").Value = MCHKA
                    Rs5.Fields("CHKBNK").Value = MCHKB
                    Rs5.Fields("CHKACNT").Value = MCHKC
                    '外幣
                    Rs5.Fields("CHKNB2").Value = MCHKN2
                    Rs5.Fields("CHKAM2").Value = MCHKA2
                    Rs5.Fields("CHKBN2").Value = MCHKB2
                    Rs5.Fields("CHKACN2").Value = MCHKC2
                    '發票號碼
                    Rs5.Fields("UNIVNBR").Value = MINVNB
                    '已付金額
                    If MCHKA + MCHKA2 >= MBEPAY Then
                        Rs5.Fields("PPAIDAMT").Value = MBEPAY
                    Else
                        Rs5.Fields("PPAIDAMT").Value = MCHKA + MCHKA2
                    End If
                    '計算預付,已付金額
                    If MADR + MADU >= BRDPAY Then
                        Rs5.Fields("ADVUSED").Value = BRDPAY
                        Rs5.Fields("ADVREST").Value = MADR - (BRDPAY - MADU)
                    Else
                        Rs5.Fields("ADVUSED").Value = MADU + MADR
                        Rs5.Fields("ADVREST").Value = 0
                    End If
                    ' A zero payment clears both marks; any payment sets SENDMRK "*" and PAIDMRK
                    ' "S".
                    If MCHKA + MCHKA2 = 0 Then
                        Rs5.Fields("SENDMRK").Value = ""
                        Rs5.Fields("PAIDMRK").Value = ""
                    Else
                        '不分開
                        Rs5.Fields("SENDMRK").Value = "*"
                        Rs5.Fields("PAIDMRK").Value = "S"
                    End If
                    ' The Rs5 row is committed before Rs7 is touched, so the Rs7 pass below copies
                    ' values that are already saved.
                    Rs5.Update()
                    '更改 Rs7 中的資料
                    ACFA = MFA
                    ' Rs7 must be open after this call, because the next line requeries it and the
                    ' block later closes it together with Conn7.
                    Call OpenFaAcnt()
                    Rs7.Requery()
                    Rs7.Index = "PINUMBER"
                    ' Positions on the first Rs7 row with this PINUMBER; the loops below rely on
                    ' rows with the same PINUMBER being adjacent in this index.
                    Rs7.Seek(PKPI, SeekEnum.adSeekFirstEQ)
                    ' If no Rs7 row has the PINUMBER, no totals are written and the connection is
                    ' only closed.
                    If Not Rs7.EOF Then
                        MTPAID = 0
                        MTUSED = 0
                        Do While Not Rs7.EOF
                            ' Only the row matching both PKNO and PINUMBER gets the cheque data.
                            ' Other rows of the same PINUMBER only have their nulls filled. The
                            ' amounts of every row, this one included, are added to the totals.
                            If (Rs7.Fields("PKNO").Value = PKBT) And (Rs7.Fields("PINUMBER").Value = PKPI) Then
                                ' Null text and number fields are replaced before Update, and before
                                ' any amounts are summed, so the additions never meet DBNull.
                                For I As Integer = 0 To Rs7.Fields.Count - 1
                                    If IsDBNull(Rs7.Fields(I).Value) Then
                                        If Rs7.Fields(I).Type = DataTypeEnum.adVarWChar Then
                                            Rs7.Fields(I).Value = ""
                                        ElseIf Rs7.Fields(I).Type <> DataTypeEnum.adDate Then
                                            Rs7.Fields(I).Value = 0
                                        End If
                                    End If
                                Next
                                Rs7.Fields("CHKNBR").Value = MCHKN
                                Rs7.Fields("CHKAMT").Value = MCHKA
                                Rs7.Fields("CHKBNK").Value = MCHKB
                                Rs7.Fields("CHKACNT").Value = MCHKC
                                '外幣
                                Rs7.Fields("CHKNB2").Value = MCHKN2
                                Rs7.Fields("CHKAM2").Value = MCHKA2
                                Rs7.Fields("CHKBN2").Value = MCHKB2
                                Rs7.Fields("CHKACN2").Value = MCHKC2
                                '發票號碼
                                Rs7.Fields("UNIVNBR").Value = MINVNB
                                '已付金額
                                If MCHKA + MCHKA2 >= MBEPAY Then
                                    Rs7.Fields("PPAIDAMT").Value = MBEPAY
                                Else
                                    Rs7.Fields("PPAIDAMT").Value = MCHKA + MCHKA2
                                End If
                                '計算預付,已付金額
                                If MADR + MADU >= BRDPAY Then
                                    Rs7.Fields("ADVUSED").Value = BRDPAY
                                    Rs7.Fields("ADVREST").Value = MADR - (BRDPAY - MADU)
                                Else
                                    Rs7.Fields("ADVUSED").Value = MADU + MADR
                                    Rs7.Fields("ADVREST").Value = 0
                                End If
                                If MCHKA + MCHKA2 = 0 Then
                                    Rs7.Fields("PAIDMRK").Value = ""
                                Else
                                    '不分開
                                    Rs7.Fields("PAIDMRK").Value = "S"
                                End If
                                Rs7.Update()
                                MTPAID = MTPAID + Rs7.Fields("PPAIDAMT").Value
                                MTUSED = MTUSED + Rs7.Fields("ADVUSED").Value
                                Rs7.MoveNext()
                            Else
                                ' The first row with another PINUMBER ends the group; MoveLast
                                ' followed by MoveNext puts the cursor at EOF, which stops the
                                ' loop.
                                If Rs7.Fields("PINUMBER").Value <> PKPI Then
                                    Rs7.MoveLast()
                                    Rs7.MoveNext()
                                Else
                                    ' Rows of the group other than the paid one keep their
                                    ' amounts, but they are still saved with their nulls filled so
                                    ' that their PPAIDAMT and ADVUSED can be added to the totals.
                                    For I As Integer = 0 To Rs7.Fields.Count - 1
                                        If IsDBNull(Rs7.Fields(I).Value) Then
                                            If Rs7.Fields(I).Type = DataTypeEnum.adVarWChar Then
                                                Rs7.Fields(I).Value = ""
                                            ElseIf Rs7.Fields(I).Type <> DataTypeEnum.adDate Then
                                                Rs7.Fields(I).Value = 0
                                            End If
                                        End If
                                    Next
                                    Rs7.Update()
                                    MTPAID = MTPAID + Rs7.Fields("PPAIDAMT").Value
                                    MTUSED = MTUSED + Rs7.Fields("ADVUSED").Value
                                    Rs7.MoveNext()
                                End If
                            End If
                        Loop
                        ' The second pass writes the group totals onto every row of the PINUMBER.
                        ' Two rows with PPAIDAMT 600 and 300, ADVUSED 400 and 0, and ADVAMT 500
                        ' each get PAIDAMT 900 and ADVREST 100.
                        Rs7.Requery()
                        Rs7.Index = "PINUMBER"
                        Rs7.Seek(PKPI, SeekEnum.adSeekFirstEQ)
                        Do While Not Rs7.EOF
                            If (Rs7.Fields("PINUMBER").Value = PKPI) Then
                                ' Nulls are filled again so that ADVAMT is never DBNull in the
                                ' subtraction below.
                                For I As Integer = 0 To Rs7.Fields.Count - 1
                                    If IsDBNull(Rs7.Fields(I).Value) Then
                                        If Rs7.Fields(I).Type = DataTypeEnum.adVarWChar Then
                                            Rs7.Fields(I).Value = ""
                                        ElseIf Rs7.Fields(I).Type <> DataTypeEnum.adDate Then
                                            Rs7.Fields(I).Value = 0
                                        End If
                                    End If
                                Next
                                Rs7.Fields("PAIDAMT").Value = MTPAID
                                Rs7.Fields("ADVREST").Value = Rs7.Fields("ADVAMT").Value - MTUSED
                                Rs7.Update()
                                Rs7.MoveNext()
                            Else
                                Rs7.MoveLast()
                                Rs7.MoveNext()
                            End If
                        Loop
                    End If
                    ' Rs7 and Conn7 are closed on every path that passed the amount check,
                    ' including the case where no Rs7 row matched.
                    Rs7.Close()
                    Conn7.Close()
                End If
            End If
        Else
            TRESTA = MCHKA + MCHKA2
            ' The whole amount is checked against GBEPAY once, before any row is written.
            If TRESTA > GBEPAY Then
                MsgBox("付款金額已經超過應付總額了 !!!")
                List2.Focus()
            Else
                ' Requery refreshes Rs5 before the walk; OFA is set to the found CODE so the loop
                ' can tell where the group ends.
                Rs5.Requery()
                Rs5.Index = "CODE"
                Rs5.Seek(MFA, SeekEnum.adSeekFirstEQ)
                MFA = Rs5.Fields("CODE").Value
                OFA = Rs5.Fields("CODE").Value
                ' RESTA and VADVUSED add up the stored PPAIDAMT and ADVUSED of every row of the
                ' CODE for the final pass.
                RESTA = 0 : VADVUSED = 0
                ' The loop leaves at EOF or at the first row whose CODE differs, so it relies on
                ' rows with the same CODE being adjacent in the CODE index.
                Do While True
                    PKPI = Rs5.Fields("PINUMBER").Value
                    PKBT = Rs5.Fields("PKNO").Value
                    If Rs5.Fields("CODE").Value = OFA Then
                        MADU = Rs5.Fields("ADVUSED").Value
                        '計算前置款
                        If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                            MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - _
                                Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - _
                                Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + _
                                 Rs5.Fields("OUOUTB").Value
                            '代扣國稅局稅款
                            BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - _
                                Rs5.Fields("OTINA").Value - _
                                Rs5.Fields("OTINB").Value + _
                                Rs5.Fields("OTOUTA").Value + _
                                Rs5.Fields("OUOUTB").Value
                        Else
                            MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + _
                                Rs5.Fields("UNTAXAMT").Value - _
                                Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - _
                                Rs5.Fields("OTINA").Value - _
                                Rs5.Fields("OTINB").Value + _
                                Rs5.Fields("OTOUTA").Value + _
                                Rs5.Fields("OUOUTB").Value
                            '代扣國稅局稅款
                            BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + _
                                Rs5.Fields("UNTAXAMT").Value - _
                                Rs5.Fields("OTINA").Value - _
                                Rs5.Fields("OTINB").Value + _
                                Rs5.Fields("OTOUTA").Value + _
                                Rs5.Fields("OUOUTB").Value
                        End If
                        ' A negative amount due is clamped to 0 so the split below never pays a
                        ' negative share.
                        If MBEPAY < 0 Then
                            MBEPAY = 0
                        Else
                            MBEPAY = MBEPAY
                        End If
                        '本國幣
                        Rs5.Fields("CHKNBR").Value = MCHKN
                        Rs5.Fields("CHKAMT").Value = MCHKA
                        Rs5.Fields("CHKBNK").Value = MCHKB
                        Rs5.Fields("CHKACNT").Value = MCHKC
                        '外幣
                        Rs5.Fields("CHKNB2").Value = MCHKN2
                        Rs5.Fields("CHKAM2").Value = MCHKA2
                        Rs5.Fields("CHKBN2").Value = MCHKB2
                        Rs5.Fields("CHKACN2").Value = MCHKC2
                        '發票號碼
                        Rs5.Fields("UNIVNBR").Value = MINVNB
                        '已付金額
                        If TRESTA >= MBEPAY Then
                            Rs5.Fields("PPAIDAMT").Value = MBEPAY
                        Else
                            If TRESTA > 0 Then
                                Rs5.Fields("PPAIDAMT").Value = TRESTA
                            Else
                                Rs5.Fields("PPAIDAMT").Value = 0
                            End If
                        End If
                        '計算預付,已付金額
                        If MADR + MADU >= BRDPAY Then
                            Rs5.Fields("ADVUSED").Value = BRDPAY
                            Rs5.Fields("ADVREST").Value = MADR - (BRDPAY - MADU)
                        Else
                            Rs5.Fields("ADVUSED").Value = MADU + MADR
                            Rs5.Fields("ADVREST").Value = 0
                        End If
                        ' The test uses the whole cheque amount rather than this row's share, so
                        ' when anything is paid every row of the CODE is marked "J", including
                        ' rows that received 0.
                        If MCHKA + MCHKA2 = 0 Then
                            Rs5.Fields("PAIDMRK").Value = ""
                            Rs5.Fields("SENDMRK").Value = ""
                        Else
                            '不分開
                            Rs5.Fields("PAIDMRK").Value = "J"  '專為計算金額
                            Rs5.Fields("SENDMRK").Value = "J"
                        End If
                        Rs5.Update()
                        ' The totals are read after Update, so they add the values just stored for
                        ' this row.
                        RESTA = RESTA + Rs5.Fields("PPAIDAMT").Value
                        VADVUSED = VADVUSED + Rs5.Fields("ADVUSED").Value
                        '更改 Rs7 中的資料
                        ACFA = MFA
                        Call OpenFaAcnt()
                        Rs7.Requery()
                        Rs7.Index = "PINUMBER"
                        Rs7.Seek(PKPI, SeekEnum.adSeekFirstEQ)
                        If Not Rs7.EOF Then
                            MTPAID = 0
                            MTUSED = 0
                            Do While Not Rs7.EOF
                                If (Rs7.Fields("PKNO").Value = PKBT) And (Rs7.Fields("PINUMBER").Value = PKPI) Then
                                    For I As Integer = 0 To Rs7.Fields.Count - 1
                                        If IsDBNull(Rs7.Fields(I).Value) Then
                                            If Rs7.Fields(I).Type = DataTypeEnum.adVarWChar Then
                                                Rs7.Fields(I).Value = ""
                                            ElseIf Rs7.Fields(I).Type <> DataTypeEnum.adDate Then
                                                Rs7.Fields(I).Value = 0
                                            End If
                                        End If
                                    Next
                                    Rs7.Fields("CHKNBR").Value = MCHKN
                                    Rs7.Fields("CHKAMT").Value = MCHKA
                                    Rs7.Fields("CHKBNK").Value = MCHKB
                                    Rs7.Fields("CHKACNT").Value = MCHKC
                                    '外幣
                                    Rs7.Fields("CHKNB2").Value = MCHKN2
                                    Rs7.Fields("CHKAM2").Value = MCHKA2
                                    Rs7.Fields("CHKBN2").Value = MCHKB2
                                    Rs7.Fields("CHKACN2").Value = MCHKC2
                                    '發票號碼
                                    Rs7.Fields("UNIVNBR").Value = MINVNB
                                    '已付金額
                                    If TRESTA >= MBEPAY Then
                                        Rs7.Fields("PPAIDAMT").Value = MBEPAY
                                    Else
                                        If TRESTA > 0 Then
                                            Rs7.Fields("PPAIDAMT").Value = TRESTA
                                        Else
                                            Rs7.Fields("PPAIDAMT").Value = 0
                                        End If
                                    End If
                                    '計算預付,已付金額
                                    If MADR + MADU >= BRDPAY Then
                                        Rs7.Fields("ADVUSED").Value = BRDPAY
                                        Rs7.Fields("ADVREST").Value = MADR - (BRDPAY - MADU)
                                    Else
                                        Rs7.Fields("ADVUSED").Value = MADU + MADR
                                        Rs7.Fields("ADVREST").Value = 0
                                    End If
                                    If MCHKA + MCHKA2 = 0 Then
                                        Rs7.Fields("PAIDMRK").Value = ""
                                    Else
                                        '不分開
                                        Rs7.Fields("PAIDMRK").Value = "J"
                                    End If
                                    Rs7.Update()
                                    MTPAID = MTPAID + Rs7.Fields("PPAIDAMT").Value
                                    MTUSED = MTUSED + Rs7.Fields("ADVUSED").Value
                                    Rs7.MoveNext()
                                Else
                                    If Rs7.Fields("PINUMBER").Value <> PKPI Then
                                        Rs7.MoveLast()
                                        Rs7.MoveNext()
                                    Else
                                        For I As Integer = 0 To Rs7.Fields.Count - 1
                                            If IsDBNull(Rs7.Fields(I).Value) Then
                                                If Rs7.Fields(I).Type = DataTypeEnum.adVarWChar Then
                                                    Rs7.Fields(I).Value = ""
                                                ElseIf Rs7.Fields(I).Type <> DataTypeEnum.adDate Then
                                                    Rs7.Fields(I).Value = 0
                                                End If
                                            End If
                                        Next
                                        Rs7.Update()
                                        MTPAID = MTPAID + Rs7.Fields("PPAIDAMT").Value
                                        MTUSED = MTUSED + Rs7.Fields("ADVUSED").Value
                                        Rs7.MoveNext()
                                    End If
                                End If
                            Loop
                            ' The second pass writes PAIDAMT and ADVREST for the whole PINUMBER
                            ' group, using the totals gathered in the pass above.
                            Rs7.Requery()
                            Rs7.Requery()
                            Rs7.Index = "PINUMBER"
                            Rs7.Seek(PKPI, SeekEnum.adSeekFirstEQ)
                            Do While Not Rs7.EOF
                                If (Rs7.Fields("PINUMBER").Value = PKPI) Then
                                    For I As Integer = 0 To Rs7.Fields.Count - 1
                                        If IsDBNull(Rs7.Fields(I).Value) Then
                                            If Rs7.Fields(I).Type = DataTypeEnum.adVarWChar Then
                                                Rs7.Fields(I).Value = ""
                                            ElseIf Rs7.Fields(I).Type <> DataTypeEnum.adDate Then
                                                Rs7.Fields(I).Value = 0
                                            End If
                                        End If
                                    Next
                                    Rs7.Fields("PAIDAMT").Value = MTPAID
                                    Rs7.Fields("ADVREST").Value = Rs7.Fields("ADVAMT").Value - MTUSED
                                    Rs7.Update()
                                    Rs7.MoveNext()
                                Else
                                    Rs7.MoveLast()
                                    Rs7.MoveNext()
                                End If
                            Loop
                        End If
                        ' Rs7 and Conn7 are closed for each Rs5 row and reopened by OpenFaAcnt on
                        ' the next one.
                        Rs7.Close()
                        Conn7.Close()
                        TRESTA = TRESTA - MBEPAY
                        ' MADR drops by the extra advance this row took. With MADR 300, an old
                        ' MADU of 200 and a new ADVUSED of 400, 100 is left for the next row.
                        MADR = MADR - (Rs5.Fields("ADVUSED").Value - MADU)
                        Rs5.MoveNext()
                        If Rs5.EOF Then Exit Do
                    Else
                        Exit Do
                    End If
                Loop
                Rs5.Requery()
                Rs5.Index = "CODE"
                Rs5.Seek(MFA, SeekEnum.adSeekFirstEQ)
                Do While Not Rs5.EOF
                    If Rs5.Fields("CODE").Value = MFA Then
                        '計算前置款
                        Rs5.Fields("PAIDAMT").Value = RESTA
                        Rs5.Fields("ADVREST").Value = (Rs5.Fields("ADVAMT").Value - VADVUSED)
                        Rs5.Update()
                        Rs5.MoveNext()
                    Else
                        ' The first row with another CODE ends the group; jumping to the last row
                        ' and then past it ends the loop.
                        Rs5.MoveLast()
                        Rs5.MoveNext()
                    End If
                Loop
            End If
        End If
    End Sub
End Class
