' Recalculates quoted prices on the rows of Rs1 from a percentage typed into TextPcnt, then closes
' its recordsets and returns to EXPALL. With OptIndex0 the existing QUP is scaled to that
' percentage. Otherwise a cost field (PICST or CST) is converted by a currency rate, marked up by
' one of four formulas chosen through OptKind0 to OptKind2 with freight on MEA, and written to UP
' and QUP. OptDes0 decides whether every row is recomputed or only rows whose QUP is zero. MDCI
' sets the rounding, and MRATE, MQRAT, MFRT and MINS come from class members.
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects Rs1 and Rs2 to be open, since both are closed on the success path. On bad input
    ''' nothing is closed and the form stays up through PiQtRcdShow.
    ''' </summary>
    Sub PiQtRePrc()
        ' A non-numeric percentage stops the run. The message shown depends on whether the
        ' percentage mode (OptIndex0) or the profit mode is selected.
        If IsNumeric(TextPcnt.Text) = False Then
            If OptIndex0.Checked = True Then
                MsgBox("你沒有輸入要以幾 % 來算 !!")
            Else
                MsgBox("你沒有輸入利潤要幾 %  !!")
            End If
            Call PiQtRcdShow()
        Else
            ' MPFT holds the percent as a whole number, so 20 means 20 %. Every formula below
            ' divides it by 100.
            MPFT = CDbl(TextPcnt.Text)
            ' MCAC records which pricing formula is used. When none of the first three options is
            ' checked, the divide-by-margin formula "4" is chosen.
            If OptKind0.Checked = True Then
                MCAC = "1"
            Else
                If OptKind1.Checked = True Then
                    MCAC = "2"
                Else
                    If OptKind2.Checked = True Then
                        MCAC = "3"
                    Else
                        MCAC = "4"
                    End If
                End If
            End If
            ' Requery picks up current data and the ITMREC index sets the walking order. MoveFirst
            ' is guarded so an empty set is not moved.
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            If Rs1.EOF <> True Then Rs1.MoveFirst()
            ' Percentage mode makes each QUP equal to MPFT percent of itself, e.g. QUP 12.5 with
            ' MPFT 80 gives 10.0 at MDCI "1". If OptDes0 is not checked, no row is touched, yet
            ' the run still finishes and reports success.
            If OptIndex0.Checked = True Then
                If OptDes0.Checked = True Then
                    Do While Rs1.EOF <> True
                        ' In this mode MDCI picks 1, 3 or 4 decimals, with 2 as the default. The
                        ' Format followed by CDbl rounds the value before it is stored.
                        If MDCI = "1" Then
                            Rs1.Fields("QUP").Value = CDbl(Format((Rs1.Fields("QUP").Value * MPFT) / 100, "#######0.0"))
                        Else
                            If MDCI = "3" Then
                                Rs1.Fields("QUP").Value = CDbl(Format((Rs1.Fields("QUP").Value * MPFT) / 100, "#####0.000"))
                            Else
                                If MDCI = "4" Then
                                    Rs1.Fields("QUP").Value = CDbl(Format((Rs1.Fields("QUP").Value * MPFT) / 100, "####0.0000"))
                                Else
                                    Rs1.Fields("QUP").Value = CDbl(Format((Rs1.Fields("QUP").Value * MPFT) / 100, "######0.00"))
                                End If
                            End If
                        End If
                        Rs1.Update()
                        Rs1.MoveNext()
                    Loop
                End If
            ElseIf Rs1.EOF <> True Then
                If Trim(Rs1.Fields("CSTDLR").Value) <> "" Then
                    PiQtMfaDlr = Rs1.Fields("CSTDLR").Value
                    ' A nonzero CRUSD on the record is used first. Otherwise the dealer's RATE is
                    ' sought in Rs100 through its DLR index, with 1 used when no match is found.
                    If Rs1.Fields("CRUSD").Value <> 0 Then
                        PiQtMfaRate = Rs1.Fields("CRUSD").Value
                    Else
                        Rs100.Requery()
                        Rs100.Index = "DLR"
                        Rs100.Seek(Trim(Rs1.Fields("CSTDLR").Value))
                        If Rs100.EOF <> True Then
                            PiQtMfaRate = Rs100.Fields("RATE").Value
                        Else
                            PiQtMfaRate = 1
                        End If
                    End If
                Else
                    ' A blank CSTDLR takes LocUseDolr, so costs are used as they are with rate 1.
                    PiQtMfaDlr = LocUseDolr
                    PiQtMfaRate = 1
                End If
                ' PiQtMeaRate converts the record's measurement unit to the one FRTCAC prices
                ' freight in. Unit "2" with FRTCAC "2", or any other unit with any other FRTCAC,
                ' needs no conversion and gives 1. Mixed pairs use CbmToCftRate or CftToCbmRate.
                If Trim(Rs1.Fields("CFTCBM").Value) <> "" Then
                    PiQtMFaMea = Rs1.Fields("CFTCBM").Value
                    If Rs1.Fields("CFTCBM").Value = "2" Then
                        If FRTCAC = "2" Then
                            PiQtMeaRate = 1
                        Else
                            PiQtMeaRate = CbmToCftRate
                        End If
                    Else
                        If FRTCAC = "2" Then
                            PiQtMeaRate = CftToCbmRate
                        Else
                            PiQtMeaRate = 1
                        End If
                    End If
                Else
                    PiQtMFaMea = "1"
                    PiQtMeaRate = 1
                End If
                ' Freight per unit of MEA in the record's own unit, e.g. MFRT 30 with a rate of 1
                ' stays 30.
                PiQtUseMfrt = MFRT * PiQtMeaRate
                ' OptDes0 reprices every row. The other loop further down fills only rows whose
                ' QUP is exactly zero.
                If OptDes0.Checked = True Then
                    Do While Rs1.EOF <> True
                        ' Text115 and Text113 hold MEA and cost for the current row. Their text is
                        ' converted back to numbers implicitly in the formulas, and null or zero
                        ' fields become "0".
                        If IsDBNull(Rs1.Fields("MEA").Value) = False AndAlso Rs1.Fields("MEA").Value <> 0 Then
                            Text115.Text = Rs1.Fields("MEA").Value
                        Else
                            Text115.Text = "0"
                        End If
                        ' OptIndex1 prices from PICST and OptIndex2 from CST. With neither checked
                        ' the cost is 0 and the row is left unchanged.
                        If OptIndex1.Checked = True Then
                            If IsDBNull(Rs1.Fields("PICST").Value) = False AndAlso Rs1.Fields("PICST").Value <> 0 Then
                                Text113.Text = Rs1.Fields("PICST").Value
                            Else
                                Text113.Text = "0"
                            End If
                        Else
                            If OptIndex2.Checked = True Then
                                If IsDBNull(Rs1.Fields("CST").Value) = False AndAlso Rs1.Fields("CST").Value <> 0 Then
                                    Text113.Text = Rs1.Fields("CST").Value
                                Else
                                    Text113.Text = "0"
                                End If
                            Else
                                Text113.Text = "0"
                            End If
                        End If
                        ' Rows with zero cost, or a zero percentage, are skipped without Update,
                        ' so their old prices remain.
                        If MPFT <> 0 And (Text113.Text) <> 0 Then
                            ' MUP and MQUP use the same formula but divide by MRATE and MQRAT
                            ' respectively. Take cost 100, rate 1, MRATE 1, MPFT 20, MINS 0 and no
                            ' freight: formulas "1", "2" and "3" give 120, and "4" gives 100 / 0.8
                            ' = 125.
                            If MCAC = "1" Then
                                ' Formula "1" leaves out freight and MINS.
                                MUP = ((Text113.Text * PiQtMfaRate / MRATE) * (1 + (MPFT / 100)) * 1)
                                MQUP = ((Text113.Text * PiQtMfaRate / MQRAT) * (1 + (MPFT / 100)) * 1)
                            Else
                                If MCAC = "2" Then
                                    ' Formula "2" marks up the cost first, adds freight, then
                                    ' applies MINS to the sum. With freight 30 × MEA 2 the example
                                    ' becomes (120 + 60) × 1 = 180.
                                    MUP = ((((Text113.Text * PiQtMfaRate) / MRATE) * (1 + (MPFT / 100))) + (PiQtUseMfrt * Text115.Text)) * (1 + MINS)
                                    MQUP = ((((Text113.Text * PiQtMfaRate) / MQRAT) * (1 + (MPFT / 100))) + (PiQtUseMfrt * Text115.Text)) * (1 + MINS)
                                Else
                                    If MCAC = "3" Then
                                        ' Formula "3" adds freight first and then applies one
                                        ' combined factor of profit plus MINS: (100 + 60) × 1.2 =
                                        ' 192.
                                        MUP = (((Text113.Text * PiQtMfaRate / MRATE)) + (PiQtUseMfrt * Text115.Text)) * (1 + (MPFT / 100) + MINS)
                                        MQUP = (((Text113.Text * PiQtMfaRate / MQRAT)) + (PiQtUseMfrt * Text115.Text)) * (1 + (MPFT / 100) + MINS)
                                    Else
                                        ' Formula "4" treats MPFT plus MINS as a share of the
                                        ' selling price, so it divides instead of multiplying: 160
                                        ' / 0.8 = 200.
                                        MUP = (((Text113.Text * PiQtMfaRate / MRATE)) + (PiQtUseMfrt * Text115.Text)) / (1 - (MPFT / 100) - MINS)
                                        MQUP = (((Text113.Text * PiQtMfaRate / MQRAT)) + (PiQtUseMfrt * Text115.Text)) / (1 - (MPFT / 100) - MINS)
                                    End If
                                End If
                            End If
                            ' Rounding here differs from the percentage mode. MDCI "2", "4", "1"
                            ' and "0" give 2, 4, 1 and 0 decimals, and any other value gives 3.
                            If MDCI = "2" Then
                                Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.00"))
                                Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                            Else
                                If MDCI = "4" Then
                                    Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.0000"))
                                    Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                                Else
                                    If MDCI = "1" Then
                                        Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.0"))
                                        Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                                    Else
                                        If MDCI = "0" Then
                                            Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0"))
                                            Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0"))
                                        Else
                                            Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.000"))
                                            Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                                        End If
                                    End If
                                End If
                            End If
                            Rs1.Update()
                        End If
                        Rs1.MoveNext()
                    Loop
                Else
                    Do While Rs1.EOF <> True
                        ' Only rows with a non-null QUP of zero are priced, so rows already quoted
                        ' and rows with a null QUP are kept. The pricing steps match the loop
                        ' above.
                        If IsDBNull(Rs1.Fields("QUP").Value) = False AndAlso Rs1.Fields("QUP").Value = 0 Then
                            If IsDBNull(Rs1.Fields("MEA").Value) = False AndAlso Rs1.Fields("MEA").Value <> 0 Then
                                Text115.Text = Rs1.Fields("MEA").Value
                            Else
                                Text115.Text = "0"
                            End If
                            If OptIndex1.Checked = True Then
                                If IsDBNull(Rs1.Fields("PICST").Value) = False AndAlso Rs1.Fields("PICST").Value <> 0 Then
                                    Text113.Text = Rs1.Fields("PICST").Value
                                Else
                                    Text113.Text = "0"
                                End If
                            Else
                                If OptIndex2.Checked = True Then
                                    If IsDBNull(Rs1.Fields("CST").Value) = False AndAlso Rs1.Fields("CST").Value <> 0 Then
                                        Text113.Text = Rs1.Fields("CST").Value
                                    Else
                                        Text113.Text = "0"
                                    End If
                                Else
                                    Text113.Text = "0"
                                End If
                            End If
                            ' The same zero checks apply, so an unpriceable row keeps its zero
                            ' QUP.
                            If MPFT <> 0 And (Text113.Text) <> 0 Then
                                If MCAC = "1" Then
                                    MUP = ((Text113.Text * PiQtMfaRate / MRATE) * (1 + (MPFT / 100)) * 1)
                                    MQUP = ((Text113.Text * PiQtMfaRate / MQRAT) * (1 + (MPFT / 100)) * 1)
                                Else
                                    If MCAC = "2" Then
                                        MUP = ((((Text113.Text * PiQtMfaRate) / MRATE) * (1 + (MPFT / 100))) + (PiQtUseMfrt * Text115.Text)) * (1 + MINS)
                                        MQUP = ((((Text113.Text * PiQtMfaRate) / MQRAT) * (1 + (MPFT / 100))) + (PiQtUseMfrt * Text115.Text)) * (1 + MINS)
                                    Else
                                        If MCAC = "3" Then
                                            MUP = (((Text113.Text * PiQtMfaRate / MRATE)) + (PiQtUseMfrt * Text115.Text)) * (1 + (MPFT / 100) + MINS)
                                            MQUP = (((Text113.Text * PiQtMfaRate / MQRAT)) + (PiQtUseMfrt * Text115.Text)) * (1 + (MPFT / 100) + MINS)
                                        Else
                                            MUP = (((Text113.Text * PiQtMfaRate / MRATE)) + (PiQtUseMfrt * Text115.Text)) / (1 - (MPFT / 100) - MINS)
                                            MQUP = (((Text113.Text * PiQtMfaRate / MQRAT)) + (PiQtUseMfrt * Text115.Text)) / (1 - (MPFT / 100) - MINS)
                                        End If
                                    End If
                                End If
                                If MDCI = "2" Then
                                    Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.00"))
                                    Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                                Else
                                    If MDCI = "4" Then
                                        Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.0000"))
                                        Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                                    Else
                                        If MDCI = "1" Then
                                            Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.0"))
                                            Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                                        Else
                                            If MDCI = "0" Then
                                                Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0"))
                                                Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0"))
                                            Else
                                                Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.000"))
                                                Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                                            End If
                                        End If
                                    End If
                                End If
                                Rs1.Update()
                            End If
                        End If
                        Rs1.MoveNext()
                    Loop
                End If
            End If
            ' For GoVer values other than LOCAL and AZURE, Conn1 and Conn2 are closed along with
            ' the recordsets. RsOp1 and RsOp2 are set to "N" in both cases.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
                Rs2.Close()
                Conn2.Close()
                RsOp2 = "N"
            Else
                Rs1.Close()
                RsOp1 = "N"
                Rs2.Close()
                RsOp2 = "N"
            End If
            ' CloseRsConn runs after these closes. Then the completion message is shown, this form
            ' closes and EXPALL is shown.
            Call CloseRsConn()
            MsgBox("價錢已經根據你的設定算好了 !!!! ")
            Me.Close()
            EXPALL.Show()
            Exit Sub
        End If
    End Sub

End Class
