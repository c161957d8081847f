' Prices the current row of Rs1 from the values on the form. AAAAAA first settles the row's
' currency and rate (PiQtMfaDlr, PiQtMfaRate) and a measurement factor (PiQtMFaMea, PiQtMeaRate),
' then works out the margin OPFT that the row's stored PICST and QUP imply. It then writes UP and
' QUP back into the row: either from the margin MPFT applied to the cost in Text113, or from the
' price typed in Text111, rounded by MDCI. For the ODAD and ODAM modes it also copies QUP into
' UPINV, UPCBC and UPUDR. The method reads MCAC, MINS, MRATE, MQRAT, MPFT, MDCI, PiQtUseMfrt,
' FRTCAC, Para, Para2 and CaseType but never sets them, so they must be loaded before the call,
' and Rs1 must already be on the row to be priced.
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    Public Sub AAAAAA()
        ' A row with a currency code keeps it; a blank code falls back to LocUseDolr with rate 1
        ' (see the outer Else).
        If Trim(Rs1.Fields("CSTDLR").Value) <> "" Then
            PiQtMfaDlr = Rs1.Fields("CSTDLR").Value
            ' A nonzero CRUSD on the row wins; only a zero rate sends us to the Rs100 table.
            If (Rs1.Fields("CRUSD").Value <> 0) Then
                PiQtMfaRate = Rs1.Fields("CRUSD").Value
            Else
                ' Rs100 is requeried so the lookup sees current rates, and the "DLR" index must be
                ' set before Seek, because Seek matches against the active index.
                Rs100.Requery(-1)
                Rs100.Index = "DLR"
                Rs100.Seek(Trim(Rs1.Fields("CSTDLR").Value))
                ' EOF after Seek means no row carries this currency code, so the rate falls back
                ' to 1 rather than failing.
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
        ' PiQtMeaRate is 1 when the row's CFTCBM and FRTCAC agree on being "2" or not being "2",
        ' and 1/35 when they differ. For example, CFTCBM "2" with FRTCAC "1" gives 1/35.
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
            ' A blank CFTCBM is taken as "1" with factor 1, without consulting FRTCAC.
            PiQtMFaMea = "1"
            PiQtMeaRate = 1
        End If
        '排除六个变量的算法
        MPIC = Rs1.Fields("PICST").Value
        MQUP = Rs1.Fields("QUP").Value
        MMEA = Rs1.Fields("MEA").Value
        ' Both must be nonzero because the margin formulas divide by the converted cost (MCAC "1"
        ' to "3") or by MQUP (other MCAC values). Otherwise OPFT is just 0.
        If MPIC <> 0 And MQUP <> 0 Then
            If MCAC = "1" Then
                ' MPIC * PiQtMfaRate / MQRAT is the cost in the QUP currency. With PICST 100, rate
                ' 1, MQRAT 2 the cost is 50, so QUP 60 gives OPFT (60 - 50) * 100 / 50 = 20.
                OPFT = ((MQUP - (MPIC * PiQtMfaRate / MQRAT)) * 100) / (MPIC * PiQtMfaRate / MQRAT)                              '(算出毛利率)
            Else
                If MCAC = "2" Then
                    ' The insurance share is taken off QUP first and freight (PiQtUseMfrt times
                    ' the row's MEA) is subtracted, leaving margin over bare cost. This mirrors
                    ' the MCAC "2" pricing formula further down.
                    OPFT = (((MQUP / (1 + MINS)) - (PiQtUseMfrt * MMEA) - (MPIC * PiQtMfaRate / MQRAT)) * 100) / (MPIC * PiQtMfaRate / MQRAT)  '（算出毛利率）
                Else
                    If MCAC = "3" Then
                        ' Like MCAC "2", but the margin is measured against cost plus freight
                        ' instead of cost alone.
                        OPFT = (((MQUP / (1 + MINS)) - (PiQtUseMfrt * MMEA) - (MPIC * PiQtMfaRate / MQRAT)) * 100) / ((MPIC * PiQtMfaRate / MQRAT) + (PiQtUseMfrt * MMEA))     '(算出毛利率)
                    Else
                        ' For any other MCAC the margin is a share of the selling price. With cost
                        ' 50, no freight or insurance and QUP 62.5, the result is (62.5 - 50) /
                        ' 62.5 * 100 = 20.
                        OPFT = ((MQUP * (1 - MINS)) - ((MPIC * PiQtMfaRate / MQRAT) + (PiQtUseMfrt * MMEA))) / MQUP * 100                        '(算出纯利)
                    End If
                End If
            End If
        Else
            OPFT = 0
        End If
        ' The RT case marks the USD field and may keep a typed price. Every other case goes to the
        ' final Else, which never touches USD.
        If CaseType = "RT" Then
            ' In these modes, or when the typed price is 0, a nonzero margin and cost always force
            ' a recomputed price. Text111 and Text113 are compared as numbers, so their text must
            ' convert.
            If Para = "QTAD" Or Para = "ODAD" Or Para2 = "AD" Or Text111.Text = 0 Then
                If MPFT <> 0 And Text113.Text <> 0 Then
                    ' USD is cleared to show the price was derived from margin and cost; the "*"
                    ' branch below sets it for a typed price.
                    Rs1.Fields("USD").Value = ""
                    If MCAC = "1" Then
                        ' UP and QUP use the same formula and differ only in dividing the cost by
                        ' MRATE or MQRAT. Cost 100, MQRAT 2, MPFT 20 gives QUP 50 * 1.2 = 60.
                        MUP = (Text113.Text / MRATE) * (1 + MPFT / 100)                                           '(贸易商盈利)
                        MQUP = (Text113.Text / MQRAT) * (1 + MPFT / 100)                                           '(工厂盈利)
                    Else
                        If MCAC = "2" Then
                            ' This inverts the MCAC "2" margin formula: markup on cost, plus
                            ' freight for the quantity in Text115, then insurance on top.
                            MUP = ((Text113.Text / MRATE) * (1 + (MPFT / 100)) + (PiQtUseMfrt * Text115.Text)) * (1 + MINS)         '(贸易商工厂盈利)
                            MQUP = ((Text113.Text / MQRAT) * (1 + (MPFT / 100)) + (PiQtUseMfrt * Text115.Text)) * (1 + MINS)         '(工厂盈利)
                        Else
                            If MCAC = "3" Then
                                ' Markup and insurance are added into one factor and applied to
                                ' cost plus freight together.
                                MUP = ((Text113.Text / MRATE) + (PiQtUseMfrt * Text115.Text)) * (1 + (MPFT / 100) + MINS)   '(贸易商工厂盈利)
                                MQUP = ((Text113.Text / MQRAT) + (PiQtUseMfrt * Text115.Text)) * (1 + (MPFT / 100) + MINS) '(工厂盈利)
                            Else
                                MUP = ((Text113.Text / MRATE) + (PiQtUseMfrt * Text115.Text)) / (1 - (MPFT / 100) - MINS)    '(贸易商上面的毛利率转换成纯利)
                                MQUP = ((Text113.Text / MQRAT) + (PiQtUseMfrt * Text115.Text)) / (1 - (MPFT / 100) - MINS)    '(工厂上面的毛利率转换成纯利)
                            End If
                        End If
                    End If
                    ' MDCI selects the decimals: "2", "4", "1" and "0" give that many, and any
                    ' other value gives 3. Format rounds to that pattern and CDbl turns the text
                    ' back into a number.
                    If (MDCI = "2") Then
                        Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.00"))
                        Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                        ' Only the ODAD and ODAM modes keep the three extra price fields equal to
                        ' QUP.
                        If Para = "ODAD" Or Para = "ODAM" Then
                            Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                            Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                            Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                        End If
                    ElseIf (MDCI = "4") Then
                        Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.0000"))
                        Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                        If Para = "ODAD" Or Para = "ODAM" Then
                            Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                            Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                            Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                        End If
                    ElseIf (MDCI = "1") Then
                        Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.0"))
                        Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                        If Para = "ODAD" Or Para = "ODAM" Then
                            Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                            Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                            Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                        End If
                    ElseIf (MDCI = "0") Then
                        Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0"))
                        Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0"))
                        If Para = "ODAD" Or Para = "ODAM" Then
                            Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0"))
                            Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0"))
                            Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0"))
                        End If
                    Else
                        Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.000"))
                        Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                        If Para = "ODAD" Or Para = "ODAM" Then
                            Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                            Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                            Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                        End If
                    End If
                Else
                    ' Without both a margin and a cost, the typed price in Text111 is used as is
                    ' and USD is marked "*".
                    Rs1.Fields("USD").Value = "*"
                    If MDCI = "2" Then
                        ' Text111 is taken as the QUP price, and UP is converted from it by MQRAT
                        ' / MRATE; with 60, MQRAT 2 and MRATE 4, UP is 30. Math.Round rounds
                        ' midpoints to even by default, unlike the Format path above.
                        Rs1.Fields("QUP").Value = Math.Round(Text111.Text * 1, 2)
                        Rs1.Fields("UP").Value = Math.Round(Text111.Text * MQRAT / MRATE * 1, 2)
                    ElseIf (MDCI = "4") Then
                        Rs1.Fields("QUP").Value = Math.Round(Text111.Text * 1, 4)
                        Rs1.Fields("UP").Value = Math.Round(Text111.Text * MQRAT / MRATE * 1, 4)
                    ElseIf (MDCI = "1") Then
                        Rs1.Fields("QUP").Value = Math.Round(Text111.Text * 1, 1)
                        Rs1.Fields("UP").Value = Math.Round(Text111.Text * MQRAT / MRATE * 1, 1)
                    ElseIf (MDCI = "0") Then
                        Rs1.Fields("QUP").Value = Math.Round(Text111.Text * 1, 0)
                        Rs1.Fields("UP").Value = Math.Round(Text111.Text * MQRAT / MRATE * 1, 0)
                    Else
                        Rs1.Fields("QUP").Value = Math.Round(Text111.Text * 1, 3)
                        Rs1.Fields("UP").Value = Math.Round(Text111.Text * MQRAT / MRATE * 1, 3)
                    End If
                End If
            Else
                If MPFT <> 0 And Text113.Text <> 0 And Math.Round(MPFT, 2) <> Math.Round(OPFT, 2) Then
                    ' Same recompute as the branch above; only the condition for reaching it
                    ' differs.
                    Rs1.Fields("USD").Value = ""
                    If MCAC = "1" Then
                        MUP = (Text113.Text / MRATE) * (1 + MPFT / 100)                                           '(贸易商盈利)
                        MQUP = (Text113.Text / MQRAT) * (1 + MPFT / 100)                                           '(工厂盈利)
                    Else
                        If MCAC = "2" Then
                            MUP = ((Text113.Text / MRATE) * (1 + (MPFT / 100)) + (PiQtUseMfrt * Text115.Text)) * (1 + MINS)         '(贸易商工厂盈利)
                            MQUP = ((Text113.Text / MQRAT) * (1 + (MPFT / 100)) + (PiQtUseMfrt * Text115.Text)) * (1 + MINS)         '(工厂盈利)
                        Else
                            If MCAC = "3" Then
                                MUP = ((Text113.Text / MRATE) + (PiQtUseMfrt * Text115.Text)) * (1 + (MPFT / 100) + MINS)   '(贸易商工厂盈利)
                                MQUP = ((Text113.Text / MQRAT) + (PiQtUseMfrt * Text115.Text)) * (1 + (MPFT / 100) + MINS) '(工厂盈利)
                            Else
                                MUP = ((Text113.Text / MRATE) + (PiQtUseMfrt * Text115.Text)) / (1 - (MPFT / 100) - MINS)    '(贸易商上面的毛利率转换成纯利)
                                MQUP = ((Text113.Text / MQRAT) + (PiQtUseMfrt * Text115.Text)) / (1 - (MPFT / 100) - MINS)    '(工厂上面的毛利率转换成纯利)
                            End If
                        End If
                    End If
                    ' The same MDCI rounding table applies here: "2", "4", "1", "0" or else 3
                    ' decimals.
                    If (MDCI = "2") Then
                        Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.00"))
                        Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                        If Para = "ODAD" Or Para = "ODAM" Then
                            Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                            Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                            Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                        End If
                    ElseIf (MDCI = "4") Then
                        Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.0000"))
                        Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                        If Para = "ODAD" Or Para = "ODAM" Then
                            Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                            Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                            Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                        End If
                    ElseIf (MDCI = "1") Then
                        Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.0"))
                        Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                        If Para = "ODAD" Or Para = "ODAM" Then
                            Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                            Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                            Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                        End If
                    ElseIf (MDCI = "0") Then
                        Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0"))
                        Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0"))
                        If Para = "ODAD" Or Para = "ODAM" Then
                            Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0"))
                            Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0"))
                            Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0"))
                        End If
                    Else
                        Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.000"))
                        Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                        If Para = "ODAD" Or Para = "ODAM" Then
                            Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                            Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                            Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                        End If
                    End If
                Else
                    ' Reached when the margin is zero, the cost is zero, or the margin has not
                    ' changed from the row's current one.
                    Rs1.Fields("USD").Value = "*"
                    ' QUP takes Text111 and UP is converted by MQRAT / MRATE, with the same MDCI
                    ' decimals as before.
                    If MDCI = "2" Then
                        Rs1.Fields("QUP").Value = Math.Round(Text111.Text * 1, 2)
                        Rs1.Fields("UP").Value = Math.Round(Text111.Text * MQRAT / MRATE * 1, 2)
                    ElseIf (MDCI = "4") Then
                        Rs1.Fields("QUP").Value = Math.Round(Text111.Text * 1, 4)
                        Rs1.Fields("UP").Value = Math.Round(Text111.Text * MQRAT / MRATE * 1, 4)
                    ElseIf (MDCI = "1") Then
                        Rs1.Fields("QUP").Value = Math.Round(Text111.Text * 1, 1)
                        Rs1.Fields("UP").Value = Math.Round(Text111.Text * MQRAT / MRATE * 1, 1)
                    ElseIf (MDCI = "0") Then
                        Rs1.Fields("QUP").Value = Math.Round(Text111.Text * 1, 0)
                        Rs1.Fields("UP").Value = Math.Round(Text111.Text * MQRAT / MRATE * 1, 0)
                    Else
                        Rs1.Fields("QUP").Value = Math.Round(Text111.Text * 1, 3)
                        Rs1.Fields("UP").Value = Math.Round(Text111.Text * MQRAT / MRATE * 1, 3)
                    End If
                End If
            End If
        Else
            ' Outside RT there is no mode or margin comparison: any nonzero margin with a nonzero
            ' cost recomputes the price.
            If MPFT <> 0 And Text113.Text <> 0 Then
                ' The four MCAC formulas match those in the RT branches.
                If MCAC = "1" Then
                    MUP = (Text113.Text / MRATE) * (1 + MPFT / 100)                                           '(贸易商盈利)
                    MQUP = (Text113.Text / MQRAT) * (1 + MPFT / 100)                                           '(工厂盈利)
                Else
                    If MCAC = "2" Then
                        MUP = ((Text113.Text / MRATE) * (1 + (MPFT / 100)) + (PiQtUseMfrt * Text115.Text)) * (1 + MINS)         '(贸易商工厂盈利)
                        MQUP = ((Text113.Text / MQRAT) * (1 + (MPFT / 100)) + (PiQtUseMfrt * Text115.Text)) * (1 + MINS)         '(工厂盈利)
                    Else
                        If MCAC = "3" Then
                            MUP = ((Text113.Text / MRATE) + (PiQtUseMfrt * Text115.Text)) * (1 + (MPFT / 100) + MINS)   '(贸易商工厂盈利)
                            MQUP = ((Text113.Text / MQRAT) + (PiQtUseMfrt * Text115.Text)) * (1 + (MPFT / 100) + MINS) '(工厂盈利)
                        Else
                            MUP = ((Text113.Text / MRATE) + (PiQtUseMfrt * Text115.Text)) / (1 - (MPFT / 100) - MINS)    '(贸易商上面的毛利率转换成纯利)
                            MQUP = ((Text113.Text / MQRAT) + (PiQtUseMfrt * Text115.Text)) / (1 - (MPFT / 100) - MINS)    '(工厂上面的毛利率转换成纯利)
                        End If
                    End If
                End If
                ' In this branch UP is kept at two decimals whatever MDCI says; only QUP and its
                ' copies follow the MDCI table.
                If (MDCI = "2") Then
                    Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.00"))
                    Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                    If Para = "ODAD" Or Para = "ODAM" Then
                        Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                        Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                        Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.00"))
                    End If
                ElseIf (MDCI = "4") Then
                    ' MDCI "4" gives QUP four decimals while UP stays at two.
                    Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.00"))
                    Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                    If Para = "ODAD" Or Para = "ODAM" Then
                        Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                        Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                        Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.0000"))
                    End If
                ElseIf (MDCI = "1") Then
                    ' MDCI "1" rounds QUP to one decimal, with UP still at two.
                    Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.00"))
                    Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                    If Para = "ODAD" Or Para = "ODAM" Then
                        Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                        Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                        Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.0"))
                    End If
                ElseIf (MDCI = "0") Then
                    ' MDCI "0" makes QUP a whole number, with UP still at two decimals.
                    Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.00"))
                    Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0"))
                    If Para = "ODAD" Or Para = "ODAM" Then
                        Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0"))
                        Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0"))
                        Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0"))
                    End If
                Else
                    ' Any other MDCI gives QUP three decimals, with UP at two.
                    Rs1.Fields("UP").Value = CDbl(Format(CDbl(MUP), "####0.00"))
                    Rs1.Fields("QUP").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                    If Para = "ODAD" Or Para = "ODAM" Then
                        Rs1.Fields("UPINV").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                        Rs1.Fields("UPCBC").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                        Rs1.Fields("UPUDR").Value = CDbl(Format(CDbl(MQUP), "####0.000"))
                    End If
                End If
            Else
                ' The typed price is checked with IsNumeric here, so text that is not a number is
                ' reset to 0 in the box rather than reaching CDbl.
                If IsNumeric(Text111.Text) Then
                    ' QUP keeps the typed value unrounded, while UP is rounded to three decimals
                    ' whatever MDCI says.
                    MQUP = CDbl(Text111.Text)
                    MUP = CDbl(Format(CDbl(Text111.Text), "####0.000"))
                    Rs1.Fields("UP").Value = MUP
                    Rs1.Fields("QUP").Value = MQUP
                Else
                    ' Writing 0 back to Text111 shows the user the value that is now stored in the
                    ' row.
                    Text111.Text = 0
                    MQUP = CDbl(Text111.Text)
                    MUP = CDbl(Format(CDbl(Text111.Text), "####0.000"))
                    Rs1.Fields("UP").Value = MUP
                    Rs1.Fields("QUP").Value = MQUP
                End If
                ' The copies take the unrounded QUP, so they match it exactly.
                If Para = "ODAD" Or Para = "ODAM" Then
                    Rs1.Fields("UPINV").Value = MQUP
                    Rs1.Fields("UPCBC").Value = MQUP
                    Rs1.Fields("UPUDR").Value = MQUP
                End If
            End If
        End If
    End Sub

End Class
