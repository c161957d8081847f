' Records the cheque payment entered on the form against an expense account's rows in Rs5, and
' copies the resulting paid and advance-used amounts to the rows of Rs7 that share the same
' PINUMBER. PaySave reads two cheque entries from the text boxes and moves Rs5 to the first row
' whose CODE equals OFA, taking that row's advance balances. It then takes one of two paths,
' chosen by SORM. For "2", a single row is paid up to MBEPAY. Otherwise, the entered total is
' spread over the consecutive rows that share the code. In each path, every written Rs5 row is
' copied into Rs7 after OpenFaAcnt is called with ACFA set, and a later pass writes PI-wide totals
' to PAIDAMT and ADVREST.
Imports ADODB

Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes nothing when the entered total exceeds the amount due; it shows a message and returns
    ''' focus to List2 instead. In the "2" path it also writes nothing when the row already has
    ''' PAIDMRK "J".
    ''' </summary>
    Sub PaySave()

        ' Running totals of PPAIDAMT and ADVUSED over all Rs5 rows of the code in the non-"2"
        ' path; they are written back to every such row at the end.
        Dim TMPAID As Double
        Dim TMUSED As Double

        ' OFA is the key for the Rs5 seek below, and MFA is set again from the row that is found.
        ExpTableStru.MFA = OFA
        MCHKN = Trim(Text10.Text)
        ' A blank or non-numeric amount box counts as zero, so an empty cheque adds nothing to the
        ' paid total and does not affect the paid marks.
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
        OCHKA = Format(OCHKA, "#######0.0")
        OCHKB = Trim(OCHKB)
        OCHKC = Trim(OCHKC)

        OCHKN2 = Trim(OCHKN2)
        OCHKA2 = Format(OCHKA2, "#######0.0")
        OCHKB2 = Trim(OCHKB2)
        OCHKC2 = Trim(OCHKC2)

        ' Seek needs the CODE index set first. It lands on the first row with this code, which is
        ' the row the "2" path updates and the row where the non-"2" loop starts.
        Rs5.Index = "CODE"
        Rs5.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)

        ' Advance remaining and advance used are read once here, from that first row. Both paths
        ' reuse these two values for every row they write, including each row of the non-"2" loop.
        MADR = Rs5.Fields("ADVREST").Value
        MADU = Rs5.Fields("ADVUSED").Value

        ' 先儲存 PI Number 及 住宿或非住宿

        ' 使 Recordset 的 property 不出錯

        ExpTableStru.MFA = Rs5.Fields("CODE").Value
        ' PINUMBER and PKNO select the matching Rs7 rows later. The non-"2" loop reloads them for
        ' each row.
        PKPI = Rs5.Fields("PINUMBER").Value
        PKBT = Rs5.Fields("PKNO").Value

        ' 下面只是紀錄住宿或非住宿, 住宿是等於 2 . 非住宿是等於 1 。

        If Trim(SORM) = "2" Then
            ' 住宿部份

            If Trim(Rs5.Fields("PAIDMRK").Value) = "J" Then
            Else

                ' MBEPAY is this row's amount due, as set before the call. A cheque total above it
                ' is refused without writing anything.
                If MCHKA + MCHKA2 > MBEPAY Then
                    MsgBox("付款金額已經超過應付總額了 !!!")
                    List2.Focus()
                Else
                    Rs5.Fields("CHKNBR").Value = MCHKN
                    Rs5.Fields("CHKAMT").Value = MCHKA
                    Rs5.Fields("CHKBNK").Value = MCHKB
                    Rs5.Fields("CHKACNT").Value = MCHKC
                    Rs5.Fields("CHKNB2").Value = MCHKN2
                    Rs5.Fields("CHKAM2").Value = MCHKA2
                    Rs5.Fields("CHKBN2").Value = MCHKB2
                    Rs5.Fields("CHKACN2").Value = MCHKC2
                    Rs5.Fields("UNIVNBR").Value = MINVNB

                    ' PPAIDAMT is capped at MBEPAY. Totals above MBEPAY were already refused, so
                    ' the first branch runs only when the total equals MBEPAY exactly.
                    If MCHKA + MCHKA2 >= MBEPAY Then
                        Rs5.Fields("PPAIDAMT").Value = MBEPAY
                    Else
                        Rs5.Fields("PPAIDAMT").Value = MCHKA + MCHKA2
                    End If

                    ' The advance split keeps MADR plus MADU unchanged. Example: MADR 300, MADU
                    ' 100, BRDPAY 250 gives ADVUSED 250 and ADVREST 300 minus 150, which is 150.
                    ' With MADR 50 and MADU 100, the sum 150 is below 250, so ADVUSED becomes 150
                    ' and ADVREST becomes 0.
                    If MADR + MADU >= BRDPAY Then
                        Rs5.Fields("ADVUSED").Value = BRDPAY
                        Rs5.Fields("ADVREST").Value = MADR - (BRDPAY - MADU)
                    Else
                        Rs5.Fields("ADVUSED").Value = MADU + MADR
                        Rs5.Fields("ADVREST").Value = 0
                    End If


                    ' A zero cheque total clears both marks, so saving with empty amounts undoes
                    ' an earlier "S" mark.
                    If MCHKA + MCHKA2 = 0 Then
                        Rs5.Fields("SENDMRK").Value = ""
                        Rs5.Fields("PAIDMRK").Value = ""
                    Else
                        Rs5.Fields("SENDMRK").Value = "*"
                        Rs5.Fields("PAIDMRK").Value = "S"
                    End If
                    ' The Rs5 row is committed before Rs7 is opened and changed.
                    Rs5.Update()
                    ' ACFA passes the code to OpenFaAcnt. Rs7 and Conn7 are used below and closed
                    ' at the end of this block, so they must be open after this call.
                    ACFA = ExpTableStru.MFA
                    OpenFaAcnt()

                    ' Requery loads current data before the seek. Seek lands on the first row of
                    ' this PI in PINUMBER order, or on EOF if there is none.
                    Rs7.Requery()
                    Rs7.Index = "PINUMBER"
                    Rs7.Seek(PKPI, SeekEnum.adSeekFirstEQ)

                    If Rs7.EOF = False Then
                        ' MTPAID and MTUSED sum PPAIDAMT and ADVUSED over every Rs7 row of this
                        ' PI, not just the updated PKNO, so the second pass can write PI-wide
                        ' totals.
                        MTPAID = 0
                        MTUSED = 0
                        Do Until Rs7.EOF
                            ' Only the row whose PKNO also matches receives the new cheque data.
                            ' Other rows of the same PI are only cleaned and counted.
                            If Rs7.Fields("PKNO").Value = PKBT And Rs7.Fields("PINUMBER").Value = PKPI Then
                                ' Replaces DBNull in every field: fields of type adError get an
                                ' empty string and all other fields get zero. This way Update
                                ' writes no nulls, and the additions into MTPAID and MTUSED never
                                ' meet a DBNull.
                                For KSP As Integer = 0 To Rs7.Fields.Count - 1
                                    If IsDBNull(Rs7.Fields(KSP).Value) Then
                                        If Rs7.Fields(KSP).Type = DataTypeEnum.adError Then
                                            Rs7.Fields(KSP).Value = ""
                                        Else
                                            Rs7.Fields(KSP).Value = 0
                                        End If
                                    End If
                                Next

                                Rs7.Fields("CHKNBR").Value = MCHKN
                                Rs7.Fields("CHKAMT").Value = MCHKA
                                Rs7.Fields("CHKBNK").Value = MCHKB
                                Rs7.Fields("CHKACNT").Value = MCHKC
                                Rs7.Fields("CHKNB2").Value = MCHKN2
                                Rs7.Fields("CHKAM2").Value = MCHKA2
                                Rs7.Fields("CHKBN2").Value = MCHKB2
                                Rs7.Fields("CHKACN2").Value = MCHKC2
                                Rs7.Fields("UNIVNBR").Value = MINVNB

                                ' Uses the same cap and advance split as the Rs5 row, so both
                                ' recordsets hold equal amounts for this PKNO.
                                If MCHKA + MCHKA2 >= MBEPAY Then
                                    Rs7.Fields("PPAIDAMT").Value = MBEPAY
                                Else
                                    Rs7.Fields("PPAIDAMT").Value = MCHKA + MCHKA2
                                End If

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
                                    Rs7.Fields("PAIDMRK").Value = "S"
                                End If

                                Rs7.Update()
                                ' The totals are read back from the values just written to this
                                ' row.
                                MTPAID = MTPAID + Rs7.Fields("PPAIDAMT").Value
                                MTUSED = MTUSED + Rs7.Fields("ADVUSED").Value
                                Rs7.MoveNext()
                            Else
                                ' Rows are in PINUMBER order, so the first row with another PI
                                ' means every row of this PI has been passed. MoveLast followed by
                                ' MoveNext forces EOF and ends the loop.
                                If Rs7.Fields("PINUMBER").Value <> PKPI Then
                                    Rs7.MoveLast()
                                    Rs7.MoveNext()
                                Else
                                    For KSP As Integer = 0 To Rs7.Fields.Count - 1
                                        If IsDBNull(Rs7.Fields(KSP).Value) Then
                                            If Rs7.Fields(KSP).Type = DataTypeEnum.adError Then
                                                Rs7.Fields(KSP).Value = ""
                                            Else
                                                Rs7.Fields(KSP).Value = 0
                                            End If
                                        End If
                                    Next
                                    ' A row of the same PI with another PKNO keeps its existing
                                    ' amounts, which are added to the totals.
                                    Rs7.Update()
                                    MTPAID = MTPAID + Rs7.Fields("PPAIDAMT").Value
                                    MTUSED = MTUSED + Rs7.Fields("ADVUSED").Value
                                    Rs7.MoveNext()
                                End If
                            End If


                        Loop

                        ' This second pass runs after all per-row updates, so the totals are
                        ' complete. Example: rows with PPAIDAMT 100 and 200, ADVUSED 150 and 100,
                        ' and ADVAMT 500 each get PAIDAMT 300 and ADVREST 250.
                        Rs7.Requery()
                        Rs7.Index = "PINUMBER"
                        Rs7.Seek(PKPI, SeekEnum.adSeekFirstEQ)

                        Do While Rs7.EOF <> True
                            If (Rs7.Fields("PINUMBER").Value = PKPI) Then
                                For KSP As Integer = 0 To Rs7.Fields.Count - 1
                                    If IsDBNull(Rs7.Fields(KSP).Value) Then
                                        If Rs7.Fields(KSP).Type = DataTypeEnum.adError Then
                                            Rs7.Fields(KSP).Value = ""
                                        Else
                                            Rs7.Fields(KSP).Value = 0
                                        End If
                                    End If
                                Next
                                Rs7.Fields("PAIDAMT").Value = MTPAID
                                Rs7.Fields("ADVREST").Value = Rs7.Fields("ADVAMT").Value - MTUSED
                                Rs7.Update()
                                Rs7.MoveNext()
                            Else
                                ' Leaving the PI range ends the pass in the same way as the first
                                ' loop.
                                Rs7.MoveLast()
                                Rs7.MoveNext()
                            End If


                        Loop

                    End If

                    ' Rs7 and its connection are closed on every route through this update,
                    ' including when the seek found no PI rows.
                    Rs7.Close()
                    Conn7.Close()

                End If
            End If
            ' 上面是住宿部份 

        Else
            ' 非住宿部份
            TRESTA = MCHKA + MCHKA2
            ' TRESTA starts as the sum of both cheques and is used up row by row below. Here it is
            ' checked against GBEPAY rather than against a single row's MBEPAY.
            If TRESTA > GBEPAY Then
                MsgBox("付款金額已經超過應付總額了 !!!")
                List2.Focus()
            Else
                ' Requery reloads Rs5 so the loop starts again from the first row of the code.
                Rs5.Requery()
                Rs5.Index = "CODE"
                Rs5.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)

                ExpTableStru.MFA = Rs5.Fields("CODE").Value
                ' OFA holds the code that bounds the loop. The loop stops at the first row with
                ' another code, or at EOF.
                OFA = Rs5.Fields("CODE").Value

                TMPAID = 0
                TMUSED = 0
                Do
                    PKPI = Rs5.Fields("PINUMBER").Value
                    PKBT = Rs5.Fields("PKNO").Value
                    If Rs5.Fields("CODE").Value = OFA Then
                        ' When TXJN is Y or y, UNTAXAMT is left out of both amounts; any other
                        ' value adds it. BRDPAY is the row's gross amount due, and MBEPAY is that
                        ' amount less ADVREST and ADVUSED. Example: PSHAMT 1000, PDCNTAMT 100,
                        ' ADVREST 200, ADVUSED 50, all others zero and TXJN Y give BRDPAY 900 and
                        ' MBEPAY 650.
                        If Trim(TXJN) = "Y" Or Trim(TXJN) = "y" Then
                            MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OUOUTB").Value
                            BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OUOUTB").Value
                        Else
                            MBEPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("ADVREST").Value - Rs5.Fields("ADVUSED").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OUOUTB").Value
                            BRDPAY = Rs5.Fields("PSHAMT").Value - Rs5.Fields("PDCNTAMT").Value + Rs5.Fields("UNTAXAMT").Value - Rs5.Fields("OTINA").Value - Rs5.Fields("OTINB").Value + Rs5.Fields("OTOUTA").Value + Rs5.Fields("OUOUTB").Value
                        End If

                        ' A due amount below zero is treated as nothing due, so a row never
                        ' receives a negative payment cap.
                        If MBEPAY < 0 Then
                            MBEPAY = 0
                        Else
                            MBEPAY = MBEPAY
                        End If

                        Rs5.Fields("CHKNBR").Value = MCHKN
                        Rs5.Fields("CHKAMT").Value = MCHKA
                        Rs5.Fields("CHKBNK").Value = MCHKB
                        Rs5.Fields("CHKACNT").Value = MCHKC
                        Rs5.Fields("CHKNB2").Value = MCHKN2
                        Rs5.Fields("CHKAM2").Value = MCHKA2
                        Rs5.Fields("CHKBN2").Value = MCHKB2
                        Rs5.Fields("CHKACN2").Value = MCHKC2
                        Rs5.Fields("UNIVNBR").Value = MINVNB

                        ' The payment fills rows in order. Example: with TRESTA 1000 and rows due
                        ' 600, 700 and 300, PPAIDAMT becomes 600, then 400, then 0, because TRESTA
                        ' is 400 for the second row and -300 for the third.
                        If TRESTA >= MBEPAY Then
                            Rs5.Fields("PPAIDAMT").Value = MBEPAY
                        Else
                            If TRESTA > 0 Then
                                Rs5.Fields("PPAIDAMT").Value = TRESTA
                            Else
                                Rs5.Fields("PPAIDAMT").Value = 0
                            End If
                        End If


                        ' The split uses MADR and MADU read before the branch, not this row's own
                        ' advance fields.
                        If MADR + MADU >= BRDPAY Then
                            Rs5.Fields("ADVUSED").Value = BRDPAY
                            Rs5.Fields("ADVREST").Value = MADR - (BRDPAY - MADU)
                        Else
                            Rs5.Fields("ADVUSED").Value = MADU + MADR
                            Rs5.Fields("ADVREST").Value = 0
                        End If

                        ' Rows with a payment get "J" in both marks, and the "2" path skips rows
                        ' whose PAIDMRK is "J".
                        If MCHKA + MCHKA2 = 0 Then
                            Rs5.Fields("PAIDMRK").Value = ""
                            Rs5.Fields("SENDMRK").Value = ""
                        Else
                            Rs5.Fields("PAIDMRK").Value = "J"
                            Rs5.Fields("SENDMRK").Value = "J"
                        End If
                        Rs5.Update()

                        ' The code-wide totals are read back from the values just written to this
                        ' row.
                        TMPAID = TMPAID + Rs5.Fields("PPAIDAMT").Value
                        TMUSED = TMUSED + Rs5.Fields("ADVUSED").Value

                        ' Rs7 is reopened through OpenFaAcnt for each row and closed again below,
                        ' because PKPI and PKBT change from row to row.
                        ACFA = ExpTableStru.MFA

                        OpenFaAcnt()

                        Rs7.Requery()
                        Rs7.Index = "PINUMBER"
                        ' The same Rs7 seek and PI-range walk as in the "2" path, keyed on this
                        ' row's PINUMBER.
                        Rs7.Seek(PKPI, SeekEnum.adSeekFirstEQ)
                        If Rs7.EOF = False Then
                            MTPAID = 0
                            MTUSED = 0
                            Do Until Rs7.EOF
                                If Rs7.Fields("PKNO").Value = PKBT And Rs7.Fields("PINUMBER").Value = PKPI Then
                                    ' Blanks out DBNull fields before writing, as in the "2" path,
                                    ' so Update and the running sums never meet a null.
                                    For KSP As Integer = 0 To Rs7.Fields.Count - 1
                                        If IsDBNull(Rs7.Fields(KSP).Value) Then
                                            If Rs7.Fields(KSP).Type = DataTypeEnum.adError Then
                                                Rs7.Fields(KSP).Value = ""
                                            Else
                                                Rs7.Fields(KSP).Value = 0
                                            End If
                                        End If
                                    Next

                                    Rs7.Fields("CHKNBR").Value = MCHKN
                                    Rs7.Fields("CHKAMT").Value = MCHKA
                                    Rs7.Fields("CHKBNK").Value = MCHKB
                                    Rs7.Fields("CHKACNT").Value = MCHKC
                                    Rs7.Fields("CHKNB2").Value = MCHKN2
                                    Rs7.Fields("CHKAM2").Value = MCHKA2
                                    Rs7.Fields("CHKBN2").Value = MCHKB2
                                    Rs7.Fields("CHKACN2").Value = MCHKC2
                                    Rs7.Fields("UNIVNBR").Value = MINVNB

                                    ' Applies the same payment and advance rules as the Rs5 row,
                                    ' so the Rs7 row for this PKNO gets the same PPAIDAMT, ADVUSED
                                    ' and ADVREST.
                                    If TRESTA >= MBEPAY Then
                                        Rs7.Fields("PPAIDAMT").Value = MBEPAY
                                    Else
                                        If TRESTA > 0 Then
                                            Rs7.Fields("PPAIDAMT").Value = TRESTA
                                        Else
                                            Rs7.Fields("PPAIDAMT").Value = 0
                                        End If
                                    End If


                                    If MADR + MADU >= BRDPAY Then
                                        Rs7.Fields("ADVUSED").Value = BRDPAY
                                        Rs7.Fields("ADVREST").Value = MADR - (BRDPAY - MADU)
                                    Else
                                        Rs7.Fields("ADVUSED").Value = MADU + MADR
                                        Rs7.Fields("ADVREST").Value = 0
                                    End If

                                    ' PAIDMRK follows the "J" or blank choice made for Rs5.
                                    ' SENDMRK is not set on Rs7.
                                    If MCHKA + MCHKA2 = 0 Then
                                        Rs7.Fields("PAIDMRK").Value = ""
                                    Else
                                        Rs7.Fields("PAIDMRK").Value = "J"
                                    End If

                                    Rs7.Update()
                                    MTPAID = MTPAID + Rs7.Fields("PPAIDAMT").Value
                                    MTUSED = MTUSED + Rs7.Fields("ADVUSED").Value
                                    Rs7.MoveNext()
                                Else
                                    ' Once a row of another PI is reached, MoveLast followed by
                                    ' MoveNext forces EOF, which ends the walk.
                                    If Rs7.Fields("PINUMBER").Value <> PKPI Then
                                        Rs7.MoveLast()
                                        Rs7.MoveNext()
                                    Else
                                        ' A row of the same PI with another PKNO is only cleaned
                                        ' and counted, with its existing amounts kept.
                                        For KSP As Integer = 0 To Rs7.Fields.Count - 1
                                            If IsDBNull(Rs7.Fields(KSP).Value) Then
                                                If Rs7.Fields(KSP).Type = DataTypeEnum.adError Then
                                                    Rs7.Fields(KSP).Value = ""
                                                Else
                                                    Rs7.Fields(KSP).Value = 0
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

                            ' Writes PI-wide totals to every Rs7 row of this PI, with PAIDAMT set
                            ' to MTPAID and ADVREST set to ADVAMT minus MTUSED.
                            Rs7.Requery()
                            Rs7.Requery()
                            Rs7.Index = "PINUMBER"
                            Rs7.Seek(PKPI, SeekEnum.adSeekFirstEQ)
                            Do While Rs7.EOF <> True
                                If (Rs7.Fields("PINUMBER").Value = PKPI) Then
                                    For KSP As Integer = 0 To Rs7.Fields.Count - 1
                                        If IsDBNull(Rs7.Fields(KSP).Value) Then
                                            If Rs7.Fields(KSP).Type = DataTypeEnum.adError Then
                                                Rs7.Fields(KSP).Value = ""
                                            Else
                                                Rs7.Fields(KSP).Value = 0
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

                        Rs7.Close()
                        Conn7.Close()

                        ' Subtracts the full amount due, not the amount paid. So TRESTA goes
                        ' negative once the money runs out, and every later row gets PPAIDAMT
                        ' zero.
                        TRESTA = TRESTA - MBEPAY

                        ' Exiting at EOF keeps the code check below from reading fields when no
                        ' row is current.
                        Rs5.MoveNext()

                        If Rs5.EOF = True Then Exit Do
                    Else
                        ' The first row with a different code ends the spread, so only consecutive
                        ' rows of the code are paid.
                        Exit Do
                    End If

                Loop

                ' Every Rs5 row of the code gets PAIDAMT equal to TMPAID and ADVREST equal to its
                ' own ADVAMT less TMUSED, which replaces the ADVREST written per row above.
                Rs5.Requery()
                Rs5.Index = "CODE"
                Rs5.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)

                Do While Rs5.EOF <> True
                    If (Rs5.Fields("CODE").Value = ExpTableStru.MFA) Then
                        Rs5.Fields("PAIDAMT").Value = TMPAID
                        Rs5.Fields("ADVREST").Value = Rs5.Fields("ADVAMT").Value - TMUSED
                        Rs5.Update()
                        Rs5.MoveNext()
                    Else
                        ' Moving past the last row ends the loop at the first row of another code.
                        Rs5.MoveLast()
                        Rs5.MoveNext()
                    End If

                Loop
            End If
        End If

    End Sub

End Class
