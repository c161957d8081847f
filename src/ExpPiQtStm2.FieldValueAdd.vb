' Builds a fresh set of text boxes and fills them with one record's values, chosen by the display
' mode in TxtR1Show and the load flag GG. Each mode reads a different recordset (Rs2, Rs1, RsQtst,
' RsOdst, RsAuto or Rs9), so that recordset must already be positioned on the wanted row before
' the call. GG = "1" copies fields into Txt0–Txt16, GG = "0" blanks them, and any other mode or
' flag leaves the new boxes with their default empty text. In the ODAM/QTAM mode the method also
' resolves a cost currency rate and a unit conversion, and computes a profit percentage shown in
' Txt10.
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

#Region "Field Value Add"
    Public Sub FieldValueAdd()
        ' Every call replaces the text box fields with new instances, so earlier references no
        ' longer point at the live boxes. Font size scales by ProSinMdl01.ScrRate2 and height by
        ' ScrRate; for example ScrRate2 = 1.25 gives a 15-point font.
        Txt0 = New System.Windows.Forms.TextBox
        Txt0.Font = New Font("細明體", 12 * ProSinMdl01.ScrRate2)
        Txt0.Height = 400 * ProSinMdl01.ScrRate
        Txt1 = New System.Windows.Forms.TextBox
        Txt1.Font = New Font("細明體", 12 * ProSinMdl01.ScrRate2)
        Txt1.Height = 400 * ProSinMdl01.ScrRate
        Txt2 = New System.Windows.Forms.TextBox
        Txt2.Font = New Font("細明體", 12 * ProSinMdl01.ScrRate2)
        Txt2.Height = 400 * ProSinMdl01.ScrRate
        Txt3 = New System.Windows.Forms.TextBox
        Txt3.Font = New Font("細明體", 12 * ProSinMdl01.ScrRate2)
        Txt3.Height = 400 * ProSinMdl01.ScrRate
        Txt4 = New System.Windows.Forms.TextBox
        Txt4.Font = New Font("細明體", 12 * ProSinMdl01.ScrRate2)
        Txt4.Height = 400 * ProSinMdl01.ScrRate
        Txt5 = New System.Windows.Forms.TextBox
        Txt5.Font = New Font("細明體", 12 * ProSinMdl01.ScrRate2)
        Txt5.Height = 400 * ProSinMdl01.ScrRate
        Txt6 = New System.Windows.Forms.TextBox
        Txt6.Font = New Font("細明體", 12 * ProSinMdl01.ScrRate2)
        Txt6.Height = 400 * ProSinMdl01.ScrRate
        Txt7 = New System.Windows.Forms.TextBox
        Txt7.Font = New Font("細明體", 12 * ProSinMdl01.ScrRate2)
        Txt7.Height = 400 * ProSinMdl01.ScrRate
        Txt8 = New System.Windows.Forms.TextBox
        Txt8.Font = New Font("細明體", 12 * ProSinMdl01.ScrRate2)
        Txt8.Height = 400 * ProSinMdl01.ScrRate
        Txt9 = New System.Windows.Forms.TextBox
        Txt9.Font = New Font("細明體", 12 * ProSinMdl01.ScrRate2)
        Txt9.Height = 400 * ProSinMdl01.ScrRate
        Txt10 = New System.Windows.Forms.TextBox
        Txt10.Font = New Font("細明體", 12 * ProSinMdl01.ScrRate2)
        Txt10.Height = 400 * ProSinMdl01.ScrRate
        Txt11 = New System.Windows.Forms.TextBox
        Txt11.Font = New Font("細明體", 12 * ProSinMdl01.ScrRate2)
        Txt11.Height = 400 * ProSinMdl01.ScrRate
        Txt12 = New System.Windows.Forms.TextBox
        Txt12.Font = New Font("細明體", 12 * ProSinMdl01.ScrRate2)
        Txt12.Height = 400 * ProSinMdl01.ScrRate
        Txt13 = New System.Windows.Forms.TextBox
        Txt13.Font = New Font("細明體", 12 * ProSinMdl01.ScrRate2)
        Txt13.Height = 400 * ProSinMdl01.ScrRate
        Txt14 = New System.Windows.Forms.TextBox
        Txt14.Font = New Font("細明體", 12 * ProSinMdl01.ScrRate2)
        Txt14.Height = 400 * ProSinMdl01.ScrRate
        Txt15 = New System.Windows.Forms.TextBox
        Txt15.Font = New Font("細明體", 12 * ProSinMdl01.ScrRate2)
        Txt15.Height = 400 * ProSinMdl01.ScrRate
        Txt16 = New System.Windows.Forms.TextBox
        Txt16.Font = New Font("細明體", 12 * ProSinMdl01.ScrRate2)
        Txt16.Height = 400 * ProSinMdl01.ScrRate
        ' Txt17 is created without the font and height setup given to the others, and none of the
        ' branches below assigns it any text.
        Txt17 = New System.Windows.Forms.TextBox

        ' The mode checks are separate If blocks rather than ElseIf, but TxtR1Show holds one
        ' value, so at most one block runs.
        If TxtR1Show = "ODQTRCD" Then
            If GG = "1" Then
                ' Only the number fields are checked for DBNull here and turned into empty text;
                ' the fields assigned further down are copied straight from Rs2.
                If Not IsDBNull(Rs2.Fields("PINUMBER").Value) Then
                    Txt0.Text = Rs2.Fields("PINUMBER").Value
                Else
                    Txt0.Text = ""
                End If
                ' CaseType "ST" takes the order number from ODRNBR, and every other case type
                ' takes it from CSODR.
                If CaseType = "ST" Then
                    If Not IsDBNull(Rs2.Fields("ODRNBR").Value) Then
                        Txt1.Text = Rs2.Fields("ODRNBR").Value
                    Else
                        Txt1.Text = ""
                    End If
                Else
                    If Not IsDBNull(Rs2.Fields("CSODR").Value) Then
                        Txt1.Text = Rs2.Fields("CSODR").Value
                    Else
                        Txt1.Text = ""
                    End If
                End If
                Txt2.Text = Rs2.Fields("DATE").Value
                Txt3.Text = Rs2.Fields("TLE").Value
                Txt4.Text = Rs2.Fields("COUNTRY").Value
                Txt5.Text = Rs2.Fields("TERMS").Value
                Txt6.Text = Rs2.Fields("QDLR").Value
                Txt7.Text = Rs2.Fields("QRAT").Value
                Txt8.Text = Rs2.Fields("QCAC").Value
                Txt9.Text = Rs2.Fields("AM").Value
                Txt10.Text = Rs2.Fields("PUMRK").Value
                Txt11.Text = Rs2.Fields("CUSTOMER").Value
                Txt12.Text = Rs2.Fields("ADDRESS").Value
                Txt13.Text = Rs2.Fields("CITY").Value
                Txt14.Text = Rs2.Fields("ODRDTE").Value
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            If GG = "0" Then
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If
        ' Both ODAM and QTAM read the current Rs1 row, and both use the same margin calculation
        ' and field layout.
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            If GG = "1" Then
                ' Resolves the cost currency and its rate. A non-blank CSTDLR uses the row's own
                ' CRUSD when that is non-zero, otherwise it looks the currency up in Rs100. A
                ' blank CSTDLR falls back to LocUseDolr at rate 1.
                If Trim(Rs1.Fields("CSTDLR").Value) <> "" Then
                    PiQtMfaDlr = Rs1.Fields("CSTDLR").Value
                    If Rs1.Fields("CRUSD").Value <> 0 Then
                        PiQtMfaRate = Rs1.Fields("CRUSD").Value
                    Else
                        ' Requery refreshes Rs100 before the lookup. Setting Index to "DLR" is
                        ' required before Seek, and adSeekFirstEQ lands on the first row whose key
                        ' equals the trimmed code. EOF means there is no match, which gives a rate
                        ' of 1.
                        Rs100.Requery()
                        Rs100.Index = "DLR"
                        Rs100.Seek(Trim(Rs1.Fields("CSTDLR").Value), ADODB.SeekEnum.adSeekFirstEQ)
                        If Not Rs100.EOF Then
                            PiQtMfaRate = Rs100.Fields("RATE").Value
                        Else
                            PiQtMfaRate = 1
                        End If
                    End If
                Else
                    PiQtMfaDlr = LocUseDolr
                    PiQtMfaRate = 1
                End If
                ' Sets PiQtMeaRate to 1 when the row's CFTCBM and FRTCAC are both "2" or both not
                ' "2". When they differ it becomes 1/35; for example, CFTCBM "2" with FRTCAC "1"
                ' gives 1/35. A blank CFTCBM is treated as "1" with rate 1.
                If Trim(Rs1.Fields("CFTCBM").Value) <> "" Then
                    PiQtMFaMea = Rs1.Fields("CFTCBM").Value
                    If Rs1.Fields("CFTCBM").Value = "2" Then
                        If FRTCAC = "2" Then
                            PiQtMeaRate = 1
                        Else
                            PiQtMeaRate = 1 / 35
                        End If
                    Else
                        If FRTCAC = "2" Then
                            PiQtMeaRate = 1 / 35
                        Else
                            PiQtMeaRate = 1
                        End If
                    End If
                Else
                    PiQtMFaMea = "1"
                    PiQtMeaRate = 1
                End If
                MPIC = Rs1.Fields("PICST").Value
                MQUP = Rs1.Fields("QUP").Value
                MMEA = Rs1.Fields("MEA").Value
                ' The margin is computed only when both PICST and QUP are non-zero, which also
                ' keeps the divisors built from them away from zero.
                If MPIC <> 0 And MQUP <> 0 Then
                    ' Converted cost is MPIC * PiQtMfaRate / MQRAT. With MPIC 100, rate 7 and
                    ' MQRAT 7, the cost is 100, so MQUP 120 gives (120 - 100) * 100 / 100 = 20 and
                    ' a result of "20%".
                    If MCAC = "1" Then
                        SPFT = Math.Round(((MQUP - (MPIC * PiQtMfaRate / MQRAT)) * 100) / (MPIC * PiQtMfaRate / MQRAT), 2) & "%"
                    Else
                        If MCAC = "2" Then
                            ' Mode "2" divides the price by (1 + MINS), then subtracts the freight
                            ' (PiQtUseMfrt * MMEA) and the converted cost, and expresses the
                            ' remainder as a percentage of the cost alone.
                            SPFT = Math.Round((((MQUP / (1 + MINS)) - (PiQtUseMfrt * MMEA) - (MPIC * PiQtMfaRate / MQRAT)) * 100) / (MPIC * PiQtMfaRate / MQRAT), 2) & "%"
                        Else
                            If MCAC = "3" Then
                                ' Mode "3" uses the same numerator as mode "2", but divides by the
                                ' cost plus the freight. The percentage is therefore measured
                                ' against the total landed cost.
                                SPFT = Math.Round((((MQUP / (1 + MINS)) - (PiQtUseMfrt * MMEA) - (MPIC * PiQtMfaRate / MQRAT)) * 100) / ((MPIC * PiQtMfaRate / MQRAT) + (PiQtUseMfrt * MMEA)), 2) & "%"
                            Else
                                ' Any other MCAC value measures against the selling price. With
                                ' MQUP 200, MINS 0.1, cost 100 and freight 20, the result is (180
                                ' - 120) / 200 * 100 = 30, giving "30%". Math.Round with two
                                ' digits uses banker's rounding on midpoints.
                                SPFT = Math.Round((MQUP * (1 - MINS) - ((MPIC * PiQtMfaRate / MQRAT) + (PiQtUseMfrt * MMEA))) / MQUP * 100, 2) & "%"
                            End If
                        End If
                    End If
                Else
                    ' The zero branch appends no percent sign, so Txt10 shows a bare 0 instead of
                    ' a percentage.
                    SPFT = 0
                End If

                ' As in the ODQTRCD branch, only ITMREC and CSREC are mapped from DBNull to empty
                ' text.
                If Not IsDBNull(Rs1.Fields("ITMREC").Value) Then
                    Txt0.Text = Rs1.Fields("ITMREC").Value
                Else
                    Txt0.Text = ""
                End If
                If Not IsDBNull(Rs1.Fields("CSREC").Value) Then
                    Txt1.Text = Rs1.Fields("CSREC").Value
                Else
                    Txt1.Text = ""
                End If
                Txt2.Text = Rs1.Fields("NBR").Value
                Txt3.Text = Rs1.Fields("BRAND").Value
                ' The description source follows CaseType the same way as the order number above:
                ' DESP1 for "ST", otherwise DES1.
                If CaseType = "ST" Then
                    Txt4.Text = Rs1.Fields("DESP1").Value
                Else
                    Txt4.Text = Rs1.Fields("DES1").Value
                End If
                Txt5.Text = Rs1.Fields("QTY").Value
                Txt6.Text = Rs1.Fields("UNIT").Value
                Txt7.Text = Rs1.Fields("QUP").Value
                Txt8.Text = Rs1.Fields("FCTY").Value
                Txt9.Text = Rs1.Fields("PICST").Value
                ' Txt10 shows the computed margin instead of the stored PUMRK column that the
                ' ODQTRCD mode puts in the same box.
                Txt10.Text = SPFT
                Txt11.Text = Rs1.Fields("CST").Value
                ' The currency code and rate are hidden when the cost is already in local
                ' currency. Otherwise Txt13 shows the row's stored CRUSD, even when it is 0 and
                ' the margin used the Rs100 lookup rate instead.
                If Trim(Rs1.Fields("CSTDLR").Value) = LocUseDolr Then
                    Txt12.Text = ""
                    Txt13.Text = ""
                Else
                    Txt12.Text = Rs1.Fields("CSTDLR").Value
                    Txt13.Text = Rs1.Fields("CRUSD").Value
                End If
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            If GG = "0" Then
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If
        ' The QTSTATU mode reads RsQtst and places fields into the boxes in exactly the same order
        ' as the ODSTATU block below, so a layout change usually needs to be made in both.
        If TxtR1Show = "QTSTATU" Then
            If GG = "1" Then
                Txt0.Text = RsQtst.Fields("OURNBR").Value
                Txt1.Text = RsQtst.Fields("NBR").Value
                Txt2.Text = RsQtst.Fields("PINUMBER").Value
                Txt3.Text = RsQtst.Fields("ORCN").Value
                Txt4.Text = RsQtst.Fields("NODRDTE").Value
                Txt5.Text = RsQtst.Fields("QTY").Value
                Txt6.Text = RsQtst.Fields("QUP").Value
                Txt7.Text = RsQtst.Fields("CSTM").Value
                Txt8.Text = RsQtst.Fields("QRAT").Value
                Txt9.Text = RsQtst.Fields("COUNTRY").Value
                Txt10.Text = RsQtst.Fields("FCTY").Value
                Txt11.Text = RsQtst.Fields("CST").Value
                Txt12.Text = RsQtst.Fields("DES1").Value
                Txt13.Text = RsQtst.Fields("PICST").Value
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            If GG = "0" Then
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If
        ' The ODSTATU mode reads RsOdst with the same column-to-box mapping as QTSTATU.
        If TxtR1Show = "ODSTATU" Then
            If GG = "1" Then
                Txt0.Text = RsOdst.Fields("OURNBR").Value
                Txt1.Text = RsOdst.Fields("NBR").Value
                Txt2.Text = RsOdst.Fields("PINUMBER").Value
                Txt3.Text = RsOdst.Fields("ORCN").Value
                Txt4.Text = RsOdst.Fields("NODRDTE").Value
                Txt5.Text = RsOdst.Fields("QTY").Value
                Txt6.Text = RsOdst.Fields("QUP").Value
                Txt7.Text = RsOdst.Fields("CSTM").Value
                Txt8.Text = RsOdst.Fields("QRAT").Value
                Txt9.Text = RsOdst.Fields("COUNTRY").Value
                Txt10.Text = RsOdst.Fields("FCTY").Value
                Txt11.Text = RsOdst.Fields("CST").Value
                Txt12.Text = RsOdst.Fields("DES1").Value
                Txt13.Text = RsOdst.Fields("PICST").Value
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            If GG = "0" Then
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If
        ' The ALL mode reads RsAuto and fills only Txt0–Txt7, clearing the rest.
        If TxtR1Show = "ALL" Then
            If GG = "1" Then
                Txt0.Text = RsAuto.Fields("NBR").Value
                Txt1.Text = RsAuto.Fields("OURNBR").Value
                Txt2.Text = RsAuto.Fields("BRAND").Value
                ' The model text joins trimmed MODELA, MODELB and YEA with no separator, so "X1 ",
                ' "Y" and "05" become "X1Y05".
                Txt3.Text = Trim(RsAuto.Fields("MODELA").Value) & Trim(RsAuto.Fields("MODELB").Value) & Trim(RsAuto.Fields("YEA").Value)
                Txt4.Text = RsAuto.Fields("UNIT").Value
                Txt5.Text = RsAuto.Fields("DES1").Value
                Txt6.Text = RsAuto.Fields("DES2").Value
                Txt7.Text = RsAuto.Fields("DES3").Value
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            If GG = "0" Then
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If
        ' The WKSBASE mode reads Rs9 and fills Txt0–Txt8. None of its fields are checked for
        ' DBNull before assignment.
        If TxtR1Show = "WKSBASE" Then
            If GG = "1" Then
                Txt0.Text = Rs9.Fields("ITMREC").Value
                Txt1.Text = Rs9.Fields("NBR").Value
                Txt2.Text = Rs9.Fields("FCTY").Value
                Txt3.Text = Rs9.Fields("NOWPRC").Value
                Txt4.Text = Rs9.Fields("PDTE").Value
                Txt5.Text = Rs9.Fields("UNIT").Value
                Txt6.Text = Rs9.Fields("QNTY").Value
                Txt7.Text = Rs9.Fields("PACK").Value
                Txt8.Text = Rs9.Fields("MEA").Value
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            If GG = "0" Then
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If
    End Sub
#End Region
End Class
