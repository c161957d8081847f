' Builds a fresh set of text boxes and fills them with one row of data, chosen by the display mode
' in TxtR1Show. Txt0 to Txt16 get a font scaled by ScrRate2 and a height scaled by ScrRate. Each
' of the five TxtR1Show branches reads the current row of its own recordset: Rs2, Rs1, RsQtst,
' RsOdst or Rs9. GG set to "1" fills the boxes and "0" blanks them. For ODAM and QTAM, the method
' also works out the cost currency, the exchange rate, the measure rate and the profit percentage,
' and stores them in shared form fields that other code can read after the call.
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form
#Region "顯示資料"
    ''' <summary>
    ''' Each call replaces the Txt0 to Txt17 references with new controls, so any earlier boxes are
    ''' no longer reachable through these fields. Every recordset read here must already be
    ''' positioned on the wanted record, because only Rs100 is moved.
    ''' </summary>
    Public Sub FieldValueAdd()
        ' Font size and height are multiplied by the screen factors. For example, ScrRate2 = 1.25
        ' gives a 15-point font.
        Txt0 = New TextBox
        Txt0.Font = New Font("細明體", ScrRate2 * 12)
        Txt0.Height = ScrRate * 400
        Txt1 = New TextBox
        Txt1.Font = New Font("細明體", ScrRate2 * 12)
        Txt1.Height = ScrRate * 400
        Txt2 = New TextBox
        Txt2.Font = New Font("細明體", ScrRate2 * 12)
        Txt2.Height = ScrRate * 400
        Txt3 = New TextBox
        Txt3.Font = New Font("細明體", ScrRate2 * 12)
        Txt3.Height = ScrRate * 400
        Txt4 = New TextBox
        Txt4.Font = New Font("細明體", ScrRate2 * 12)
        Txt4.Height = ScrRate * 400
        Txt5 = New TextBox
        Txt5.Font = New Font("細明體", ScrRate2 * 12)
        Txt5.Height = ScrRate * 400
        Txt6 = New TextBox
        Txt6.Font = New Font("細明體", ScrRate2 * 12)
        Txt6.Height = ScrRate * 400
        Txt7 = New TextBox
        Txt7.Font = New Font("細明體", ScrRate2 * 12)
        Txt7.Height = ScrRate * 400
        Txt8 = New TextBox
        Txt8.Font = New Font("細明體", ScrRate2 * 12)
        Txt8.Height = ScrRate * 400
        Txt9 = New TextBox
        Txt9.Font = New Font("細明體", ScrRate2 * 12)
        Txt9.Height = ScrRate * 400
        Txt10 = New TextBox
        Txt10.Font = New Font("細明體", ScrRate2 * 12)
        Txt10.Height = ScrRate * 400
        Txt11 = New TextBox
        Txt11.Font = New Font("細明體", ScrRate2 * 12)
        Txt11.Height = ScrRate * 400
        Txt12 = New TextBox
        Txt12.Font = New Font("細明體", ScrRate2 * 12)
        Txt12.Height = ScrRate * 400
        Txt13 = New TextBox
        Txt13.Font = New Font("細明體", ScrRate2 * 12)
        Txt13.Height = ScrRate * 400
        Txt14 = New TextBox
        Txt14.Font = New Font("細明體", ScrRate2 * 12)
        Txt14.Height = ScrRate * 400
        Txt15 = New TextBox
        Txt15.Font = New Font("細明體", ScrRate2 * 12)
        Txt15.Height = ScrRate * 400
        Txt16 = New TextBox
        Txt16.Font = New Font("細明體", ScrRate2 * 12)
        Txt16.Height = ScrRate * 400
        Txt17 = New TextBox
        ' The TxtR1Show tests are separate Ifs on distinct literal values, so at most one branch
        ' runs. An unmatched mode leaves every new box with its default empty text.
        If TxtR1Show = "ODQTRCD" Then
            If GG = "1" Then
                ' PINUMBER and the order number are checked for DBNull and shown as an empty
                ' string when null.
                If Not IsDBNull(Rs2.Fields("PINUMBER").Value) Then
                    Txt0.Text = Rs2.Fields("PINUMBER").Value
                Else
                    Txt0.Text = ""
                End If
                ' ST cases show ODRNBR as the order number, and every other case type shows CSODR.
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
            ' GG = "0" blanks all seventeen displayed fields. Any GG value other than "1" or "0"
            ' leaves the boxes with their default empty text.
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
        ' Both ODAM and QTAM read the current item row of Rs1 and share the same profit
        ' calculation.
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            If GG = "1" Then
                ' A non-blank cost currency CSTDLR is taken as is. Its rate comes from the row's
                ' CRUSD, or from the Rs100 lookup when CRUSD is zero.
                If Trim(Rs1.Fields("CSTDLR").Value) <> "" Then
                    PiQtMfaDlr = Rs1.Fields("CSTDLR").Value
                    If Rs1.Fields("CRUSD").Value <> 0 Then
                        PiQtMfaRate = Rs1.Fields("CRUSD").Value
                    Else
                        ' Requery reloads Rs100, and the DLR index must be set before Seek. Seek
                        ' places the cursor on the first record whose key equals the trimmed
                        ' currency, and EOF means no record matched.
                        Rs100.Requery(-1)
                        Rs100.Index = "DLR"
                        Rs100.Seek(Trim(Rs1.Fields("CSTDLR").Value), ADODB.SeekEnum.adSeekFirstEQ)
                        If Not Rs100.EOF Then
                            PiQtMfaRate = Rs100.Fields("RATE").Value
                        Else
                            ' An unknown currency falls back to a rate of 1, so the cost is used
                            ' unconverted.
                            PiQtMfaRate = 1
                        End If
                    End If
                Else
                    ' A blank cost currency is treated as the local currency LocUseDolr at rate 1.
                    PiQtMfaDlr = LocUseDolr
                    PiQtMfaRate = 1
                End If
                If Trim(Rs1.Fields("CFTCBM").Value) <> "" Then
                    PiQtMFaMea = Rs1.Fields("CFTCBM").Value
                    ' The rate is 1 when CFTCBM and FRTCAC are both "2" or both not "2". It is
                    ' CbmToCftRate for a CBM item and 0.02857142857142857 (1/35) for a CFT item when
                    ' they differ.
                    If Rs1.Fields("CFTCBM").Value = "2" Then
                        If FRTCAC = "2" Then
                            PiQtMeaRate = 1
                        Else
                            PiQtMeaRate = CbmToCftRate
                        End If
                    Else
                        If FRTCAC = "2" Then
                            PiQtMeaRate = 0.02857142857142857
                        Else
                            PiQtMeaRate = 1
                        End If

                    End If
                Else
                    ' A blank CFTCBM defaults the measure unit to "1" with a rate of 1.
                    PiQtMFaMea = "1"
                    PiQtMeaRate = 1
                End If
                ' The row's cost, quoted price and measure are kept in the shared MPIC, MQUP and
                ' MMEA fields for use after this call.
                MPIC = Rs1.Fields("PICST").Value
                MQUP = Rs1.Fields("QUP").Value
                MMEA = Rs1.Fields("MEA").Value
                ' A zero cost or a zero price skips the calculation. This keeps MPIC out of the
                ' divisor in modes 1 to 3 and MQUP out of it in the last mode.
                If MPIC <> 0 And MQUP <> 0 Then
                    If MCAC = "1" Then 'STANDARD(1/3/5)
                        ' Markup on converted cost. Example: MPIC = 10, PiQtMfaRate = 1, MQRAT =
                        ' 1, MQUP = 12 gives cost 10 and (12 - 10) * 100 / 10 = "20%".
                        SPFT = Math.Round(((MQUP - ((MPIC * PiQtMfaRate) / MQRAT)) * 100) / ((MPIC * PiQtMfaRate) / MQRAT), 2) & "%"
                    Else
                        If MCAC = "2" Then 'STANDARD(2)
                            ' The price is first divided by (1 + MINS), then freight (PiQtUseMfrt
                            ' * MMEA) and cost are taken off, and the result is measured against
                            ' cost. Example: MQUP = 11, MINS = 0.1, PiQtUseMfrt = 2, MMEA = 0.5,
                            ' cost 8 gives (10 - 1 - 8) * 100 / 8 = "12.5%".
                            SPFT = Math.Round(((MQUP / (1 + MINS) - PiQtUseMfrt * MMEA - (MPIC * PiQtMfaRate) / MQRAT) * 100) / ((MPIC * PiQtMfaRate) / MQRAT), 2) & "%"
                        Else
                            If MCAC = "3" Then 'STANDARD(4)
                                ' Same numerator as mode 2, but the base is cost plus freight.
                                ' With the same numbers, 100 / (8 + 1) rounds to "11.11%".
                                SPFT = Math.Round(((MQUP / (1 + MINS) - PiQtUseMfrt * MMEA - (MPIC * PiQtMfaRate) / MQRAT) * 100) / ((MPIC * PiQtMfaRate) / MQRAT + PiQtUseMfrt * MMEA), 2) & "%"
                            Else
                                ' Any other MCAC gives margin on price. Price less the MINS share,
                                ' minus cost and freight, is divided by MQUP. Example: 11 * 0.9 =
                                ' 9.9, and (9.9 - 9) / 11 * 100 rounds to "8.18%".
                                SPFT = Math.Round((MQUP * (1 - MINS) - ((MPIC * PiQtMfaRate) / MQRAT + PiQtUseMfrt * MMEA)) / MQUP * 100, 2) & "%"
                            End If
                        End If
                    End If
                Else
                    ' With no cost or price, the profit box shows 0.
                    SPFT = 0
                End If
                ' ITMREC, CSREC and CSREC2 are checked for DBNull and shown as an empty string
                ' when null.
                If Not IsDBNull(Rs1.Fields("ITMREC").Value) Then
                    Txt0.Text = Rs1.Fields("ITMREC").Value
                Else
                    Txt0.Text = ""
                End If
                ' ELLEVAN cases show CSREC2; all others show CSREC.
                If CaseType = "ELLEVAN" Then
                    If Not IsDBNull(Rs1.Fields("CSREC2").Value) Then
                        Txt1.Text = Rs1.Fields("CSREC2").Value
                    Else
                        Txt1.Text = ""
                    End If
                Else
                    If Not IsDBNull(Rs1.Fields("CSREC").Value) Then
                        Txt1.Text = Rs1.Fields("CSREC").Value
                    Else
                        Txt1.Text = ""
                    End If
                End If
                Txt2.Text = Rs1.Fields("NBR").Value
                ' ST cases use the DESP1 description and all other cases use DES1.
                If CaseType = "ST" Then
                    Txt3.Text = Rs1.Fields("DESP1").Value
                Else
                    Txt3.Text = Rs1.Fields("DES1").Value
                End If
                Txt4.Text = Rs1.Fields("QTY").Value
                Txt5.Text = Rs1.Fields("UNIT").Value
                Txt6.Text = Rs1.Fields("QUP").Value
                Txt7.Text = Rs1.Fields("FCTY").Value
                Txt8.Text = Rs1.Fields("PICST").Value
                Txt9.Text = SPFT
                Txt10.Text = Rs1.Fields("CST").Value
                ' The currency and rate columns stay blank when the trimmed cost currency equals
                ' the local currency, so only foreign-currency costs show them.
                If Trim(Rs1.Fields("CSTDLR").Value) = LocUseDolr Then
                    Txt11.Text = ""
                    Txt12.Text = ""
                Else
                    Txt11.Text = Rs1.Fields("CSTDLR").Value
                    Txt12.Text = Rs1.Fields("CRUSD").Value
                End If
                ' Only PI mode fills Txt13, by combining BQ01 to BQ10 with +. QT mode leaves it
                ' blank.
                If PIQT = "PI" Then
                    Txt13.Text = Rs1.Fields("BQ01").Value + Rs1.Fields("BQ02").Value + Rs1.Fields("BQ03").Value + Rs1.Fields("BQ04").Value + _
                                 Rs1.Fields("BQ05").Value + Rs1.Fields("BQ06").Value + Rs1.Fields("BQ07").Value + Rs1.Fields("BQ08").Value + Rs1.Fields("BQ09").Value + _
                                 Rs1.Fields("BQ10").Value
                Else
                    Txt13.Text = ""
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
        ' The quotation status view reads the current RsQtst row into Txt0 to Txt13 and blanks the
        ' rest.
        If TxtR1Show = "QTSTATU" Then
            If GG = "1" Then
                Txt0.Text = RsQtst.Fields("OURNBR").Value
                Txt1.Text = RsQtst.Fields("NBR").Value
                Txt2.Text = RsQtst.Fields("PINUMBER").Value
                Txt3.Text = RsQtst.Fields("ORCN").Value   '客戶單號
                Txt4.Text = RsQtst.Fields("NODRDTE").Value
                Txt5.Text = RsQtst.Fields("QTY").Value '報價數量
                Txt6.Text = RsQtst.Fields("QUP").Value '報價單價
                Txt7.Text = RsQtst.Fields("CSTM").Value
                Txt8.Text = RsQtst.Fields("QRAT").Value
                Txt9.Text = RsQtst.Fields("COUNTRY").Value
                Txt10.Text = RsQtst.Fields("FCTY").Value '工廠名稱2013/04/26
                Txt11.Text = RsQtst.Fields("CST").Value '客戶貨號
                Txt12.Text = RsQtst.Fields("DES1").Value '說明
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
        ' The order status view uses the same box layout as QTSTATU but reads from RsOdst.
        If TxtR1Show = "ODSTATU" Then
            If GG = "1" Then
                Txt0.Text = RsOdst.Fields("OURNBR").Value
                Txt1.Text = RsOdst.Fields("NBR").Value
                Txt2.Text = RsOdst.Fields("PINUMBER").Value
                Txt3.Text = RsOdst.Fields("ORCN").Value   '客戶單號
                Txt4.Text = RsOdst.Fields("NODRDTE").Value
                Txt5.Text = RsOdst.Fields("QTY").Value '報價數量
                Txt6.Text = RsOdst.Fields("QUP").Value '報價單價
                Txt7.Text = RsOdst.Fields("CSTM").Value
                Txt8.Text = RsOdst.Fields("QRAT").Value
                Txt9.Text = RsOdst.Fields("COUNTRY").Value
                Txt10.Text = RsOdst.Fields("FCTY").Value '工廠名稱2013/04/26
                Txt11.Text = RsOdst.Fields("CST").Value '客戶貨號
                Txt12.Text = RsOdst.Fields("DES1").Value '說明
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
        ' The base data view reads the current Rs9 row into Txt0 to Txt8 and blanks Txt9 to Txt16.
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
