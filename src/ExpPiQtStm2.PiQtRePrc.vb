' Reprices the item records in Rs1 from the percentage typed in TextPcnt, writes the new prices
' back, then closes the data objects, closes the form and shows EXPALL. With OptIndex0 checked,
' QUP is simply scaled by MPFT percent. Otherwise a currency rate and a measure rate are worked
' out once, from the first record only, and UP and QUP are rebuilt for each record from its cost,
' MEA, MRATE, MQRAT, MFRT and MINS by one of four formulas chosen through MCAC. OptDes0 decides
' whether every record is repriced or only those whose QUP is zero. Text113 and Text115 serve as
' scratch holders for the cost and MEA of the current record.
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When the input is not numeric, no record is touched and no connection is closed: the current
    ''' record is shown again and the routine returns, so the form stays open.
    ''' </summary>
    Sub PiQtRePrc()
        If Not IsNumeric(TextPcnt.Text) Then
            If OptIndex0.Checked = True Then
                MsgBox("你沒有輸入要以幾 % 來算 !!")
            Else
                MsgBox("你沒有輸入利潤要幾 %  !!")
            End If
            PiQtRcdShow()
            Exit Sub
        End If
        ' MPFT holds the percentage for the whole run, for example input "15" gives 15.0, which
        ' means 15 % later on.
        MPFT = CDbl(TextPcnt.Text)

        ' MCAC picks the pricing formula. OptKind0 to OptKind2 give "1" to "3", and any other
        ' state falls through to "4".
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
        ' Requery refreshes Rs1. ITMREC then sets the walk order, and MoveFirst is skipped on an
        ' empty set, where it would raise an error.
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        If Not Rs1.EOF Then Rs1.MoveFirst()
        ' With OptIndex0 checked and OptDes0 unchecked, no record is changed, but the cleanup at
        ' the end still runs.
        If OptIndex0.Checked = True Then
            If OptDes0.Checked = True Then
                Do While Not Rs1.EOF
                    ' In this branch MDCI "1", "3" and "4" give 1, 3 and 4 decimals, and
                    ' everything else, including "0", gives 2. For example QUP 12.34 at MPFT 110
                    ' is 13.574, which becomes 13.6 under MDCI "1".
                    If MDCI = "1" Then
                        Rs1("QUP").Value = CDbl(Format((Rs1("QUP").Value * MPFT) / 100, "#######0.0"))
                    Else
                        If MDCI = "3" Then
                            Rs1("QUP").Value = CDbl(Format((Rs1("QUP").Value * MPFT) / 100, "#####0.000"))
                        Else
                            If MDCI = "4" Then
                                Rs1("QUP").Value = CDbl(Format((Rs1("QUP").Value * MPFT) / 100, "####0.0000"))
                            Else
                                Rs1("QUP").Value = CDbl(Format((Rs1("QUP").Value * MPFT) / 100, "######0.00"))
                            End If
                        End If
                    End If
                    Rs1.Update()
                    Rs1.MoveNext()
                Loop
            End If
        ElseIf Not Rs1.EOF Then
            ' The currency rate comes from the first record only. It uses CRUSD when that is
            ' nonzero, otherwise the RATE found by seeking CSTDLR in Rs100, and 1 when the seek
            ' leaves Rs100 at EOF.
            If Trim(Rs1("CSTDLR").Value) <> "" Then
                PiQtMfaDlr = Rs1("CSTDLR").Value
                If Rs1("CRUSD").Value <> 0 Then
                    PiQtMfaRate = Rs1("CRUSD").Value
                Else
                    Rs100.Requery()
                    Rs100.Index = "DLR"
                    Rs100.Seek(Trim(Rs1("CSTDLR").Value))
                    If Not Rs100.EOF Then
                        PiQtMfaRate = Rs100("RATE").Value
                    Else
                        PiQtMfaRate = 1
                    End If
                End If
            Else
                PiQtMfaDlr = LocUseDolr
                PiQtMfaRate = 1
            End If
            ' PiQtMeaRate is 1 when the record's CFTCBM unit and FRTCAC agree, and the named
            ' conversion rate when they differ. For example CFTCBM "2" with FRTCAC "1" gives
            ' CbmToCftRate. A blank CFTCBM counts as unit "1".
            If Trim(Rs1("CFTCBM").Value) <> "" Then
                PiQtMFaMea = Rs1("CFTCBM").Value
                If Rs1("CFTCBM").Value = "2" Then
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
            ' Freight per unit of MEA is MFRT converted into the record's unit, for example MFRT
            ' 50 times rate 1 gives 50.
            PiQtUseMfrt = MFRT * PiQtMeaRate
            If OptDes0.Checked = True Then
                Do While Not Rs1.EOF
                    ' MEA and the cost are stored as text and converted back to numbers implicitly
                    ' in the formulas below. Null or zero becomes "0".
                    If Not IsDBNull(Rs1("MEA").Value) AndAlso Rs1("MEA").Value <> 0 Then
                        Text115.Text = Rs1("MEA").Value
                    Else
                        Text115.Text = "0"
                    End If
                    ' OptIndex1 prices from PICST and OptIndex2 from CST. With neither checked the
                    ' cost is "0", so the record is left unchanged.
                    If OptIndex1.Checked = True Then
                        If Not IsDBNull(Rs1("PICST").Value) AndAlso Rs1("PICST").Value <> 0 Then
                            Text113.Text = Rs1("PICST").Value
                        Else
                            Text113.Text = "0"
                        End If
                    Else
                        If OptIndex2.Checked = True Then
                            If Not IsDBNull(Rs1("CST").Value) AndAlso Rs1("CST").Value <> 0 Then
                                Text113.Text = Rs1("CST").Value
                            Else
                                Text113.Text = "0"
                            End If
                        Else
                            Text113.Text = "0"
                        End If
                    End If
                    ' Records are rewritten only when both MPFT and the cost are nonzero. Because
                    ' And does not short-circuit, both comparisons are always evaluated.
                    If MPFT <> 0 And Text113.Text <> 0 Then
                        ' Worked example with cost 100, PiQtMfaRate 1, MRATE 5, MPFT 20, freight
                        ' 50, MEA 0.1 and MINS 0.01. Formula "1" gives 20 × 1.2 = 24. Formula "2"
                        ' gives (24 + 5) × 1.01 = 29.29. Formula "3" gives 25 × 1.21 = 30.25.
                        ' Formula "4" gives 25 / 0.79 ≈ 31.65. MQUP repeats each one with MQRAT in
                        ' place of MRATE.
                        If MCAC = "1" Then
                            MUP = (((Text113.Text * PiQtMfaRate) / MRATE) * (1 + (MPFT / 100))) * 1
                            MQUP = (((Text113.Text * PiQtMfaRate) / MQRAT) * (1 + (MPFT / 100))) * 1
                        Else
                            If MCAC = "2" Then
                                MUP = ((((Text113.Text * PiQtMfaRate) / MRATE) * (1 + (MPFT / 100))) + (PiQtUseMfrt * Text115.Text)) * (1 + MINS)
                                MQUP = ((((Text113.Text * PiQtMfaRate) / MQRAT) * (1 + (MPFT / 100))) + (PiQtUseMfrt * Text115.Text)) * (1 + MINS)
                            Else
                                If MCAC = "3" Then
                                    MUP = (((Text113.Text * PiQtMfaRate) / MRATE) + (PiQtUseMfrt * Text115.Text)) * (1 + (MPFT / 100) + MINS)
                                    MQUP = (((Text113.Text * PiQtMfaRate) / MQRAT) + (PiQtUseMfrt * Text115.Text)) * (1 + (MPFT / 100) + MINS)
                                Else
                                    MUP = (((Text113.Text * PiQtMfaRate) / MRATE) + (PiQtUseMfrt * Text115.Text)) / (1 - (MPFT / 100) - MINS)
                                    MQUP = (((Text113.Text * PiQtMfaRate) / MQRAT) + (PiQtUseMfrt * Text115.Text)) / (1 - (MPFT / 100) - MINS)
                                End If
                            End If
                        End If
                        ' Here MDCI "0", "1", "2" and "4" give 0, 1, 2 and 4 decimals, and any
                        ' other value gives 3. This differs from the default used in the OptIndex0
                        ' branch.
                        If MDCI = "2" Then
                            Rs1("UP").Value = CDbl(Format(CDbl(MUP), "####0.00"))
                            Rs1("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                        Else
                            If MDCI = "4" Then
                                Rs1("UP").Value = CDbl(Format(CDbl(MUP), "####0.0000"))
                                Rs1("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                            Else
                                If MDCI = "1" Then
                                    Rs1("UP").Value = CDbl(Format(CDbl(MUP), "####0.0"))
                                    Rs1("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                                Else
                                    If MDCI = "0" Then
                                        Rs1("UP").Value = CDbl(Format(CDbl(MUP), "####0"))
                                        Rs1("QUP").Value = CDbl(Format(CDbl(MQUP), "####0"))
                                    Else
                                        Rs1("UP").Value = CDbl(Format(CDbl(MUP), "####0.000"))
                                        Rs1("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                                    End If
                                End If
                            End If
                        End If
                        Rs1.Update()
                    End If
                    ' MoveNext runs whether or not the record was updated, so skipped records
                    ' still advance the loop.
                    Rs1.MoveNext()
                Loop
            Else
                ' Only records whose QUP is exactly zero are repriced. A null QUP is skipped, and
                ' nonzero prices are kept.
                Do While Not Rs1.EOF
                    If Not IsDBNull(Rs1("QUP").Value) AndAlso Rs1("QUP").Value = 0 Then
                        If Not IsDBNull(Rs1("MEA").Value) AndAlso Rs1("MEA").Value <> 0 Then
                            Text115.Text = Rs1("MEA").Value
                        Else
                            Text115.Text = "0"
                        End If
                        If OptIndex1.Checked = True Then
                            If Not IsDBNull(Rs1("PICST").Value) AndAlso Rs1("PICST").Value <> 0 Then
                                Text113.Text = Rs1("PICST").Value
                            Else
                                Text113.Text = "0"
                            End If
                        Else
                            If OptIndex2.Checked = True Then
                                If Not IsDBNull(Rs1("CST").Value) AndAlso Rs1("CST").Value <> 0 Then
                                    Text113.Text = Rs1("CST").Value
                                Else
                                    Text113.Text = "0"
                                End If
                            Else
                                Text113.Text = "0"
                            End If
                        End If
                        If MPFT <> 0 And Text113.Text <> 0 Then
                            If MCAC = "1" Then
                                MUP = (((Text113.Text * PiQtMfaRate) / MRATE) * (1 + (MPFT / 100))) * 1
                                MQUP = (((Text113.Text * PiQtMfaRate) / MQRAT) * (1 + (MPFT / 100))) * 1
                            Else
                                If MCAC = "2" Then
                                    MUP = ((((Text113.Text * PiQtMfaRate) / MRATE) * (1 + (MPFT / 100))) + (PiQtUseMfrt * Text115.Text)) * (1 + MINS)
                                    MQUP = ((((Text113.Text * PiQtMfaRate) / MQRAT) * (1 + (MPFT / 100))) + (PiQtUseMfrt * Text115.Text)) * (1 + MINS)
                                Else
                                    If MCAC = "3" Then
                                        MUP = (((Text113.Text * PiQtMfaRate) / MRATE) + (PiQtUseMfrt * Text115.Text)) * (1 + (MPFT / 100) + MINS)
                                        MQUP = (((Text113.Text * PiQtMfaRate) / MQRAT) + (PiQtUseMfrt * Text115.Text)) * (1 + (MPFT / 100) + MINS)
                                    Else
                                        MUP = (((Text113.Text * PiQtMfaRate) / MRATE) + (PiQtUseMfrt * Text115.Text)) / (1 - (MPFT / 100) - MINS)
                                        MQUP = (((Text113.Text * PiQtMfaRate) / MQRAT) + (PiQtUseMfrt * Text115.Text)) / (1 - (MPFT / 100) - MINS)
                                    End If
                                End If
                            End If
                            If MDCI = "2" Then
                                Rs1("UP").Value = CDbl(Format(CDbl(MUP), "####0.00"))
                                Rs1("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                            Else
                                If MDCI = "4" Then
                                    Rs1("UP").Value = CDbl(Format(CDbl(MUP), "####0.0000"))
                                    Rs1("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                                Else
                                    If MDCI = "1" Then
                                        Rs1("UP").Value = CDbl(Format(CDbl(MUP), "####0.0"))
                                        Rs1("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                                    Else
                                        If MDCI = "0" Then
                                            Rs1("UP").Value = CDbl(Format(CDbl(MUP), "####0"))
                                            Rs1("QUP").Value = CDbl(Format(CDbl(MQUP), "####0"))
                                        Else
                                            Rs1("UP").Value = CDbl(Format(CDbl(MUP), "####0.000"))
                                            Rs1("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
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
        ' When GoVer is neither LOCAL nor AZURE, both connections are closed here. Otherwise only
        ' the recordsets are closed. In both cases RsOp1 and RsOp2 are set to "N", which marks the
        ' recordsets as closed.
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
        ' CloseRsConn runs after the recordsets are already closed. The confirmation follows, then
        ' the form closes and EXPALL is shown.
        Call CloseRsConn()
        MsgBox("價錢已經根據你的設定算好了 !!!! ")
        Me.Close()
        EXPALL.Show()
    End Sub

End Class
