' Builds a priced item listing in Excel from the open recordset Rs4 in two passes. The first pass
' numbers the records in FCTYPINO order and marks each factory change in OTL1. It then measures
' the widest text of every column at a trial font size, shrinking the font until the spare page
' width gives every padding share at least 20 units, and those widths size columns A to J of a new
' workbook. The second pass walks the records again, counts the sheet lines each needs, writes
' titles, header rows and records through ExcelTitle, ExcelClmTleHks and FldKindHks, and inserts a
' page footer whenever the remaining page height runs low. It then calls ExcelInvP3Hks, closes the
' recordset and connection, sets paper and margins, and shows Excel to the user.
Imports ADODB
Imports Microsoft.Office.Interop
Partial Public Class ExpPkInvP
    Inherits Form

    ''' <summary>
    ''' Works entirely through form fields: Rs4 must be open on a table that accepts the FCTYPINO
    ''' index, and g is the object whose MeasureString sizes all text. The fitting loop leaves
    ''' FONTSZ, the FldLen widths and EaMLen behind for the output pass and the routines it calls.
    ''' </summary>
    Public Sub ExcelInvPHks()
        Dim e As Integer
        ' Hides the controls named Label1 and Text1 followed by 0 through 30, so the names run
        ' from Label10 and Text10 up to Label130 and Text130.
        For e = 0 To 30
            Controls("Label1" & e).Visible = False
            Controls("Text1" & e).Visible = False
        Next
        Call ControlHide()
        ' Fitting starts at size 11, and each rejected pass lowers FONTSZ by one and measures
        ' everything again.
        FONTSZ = 11
        DifLen = 0
        ' The loop ends only after a pass where DifLen is at least 15 and EaMLen, the spare width
        ' per padding share, is at least 20. Every other outcome either leaves DifLen below 15 or
        ' resets it to 0 and lowers the font. With six shares, EaMLen below 20 means DifLen under
        ' 120, so any DifLen from 15 to 119 still forces a smaller font.
        Do While DifLen < 15
            ' The widths are maxima over all records, so they are cleared at the start of each
            ' pass; otherwise widths measured at a larger font would carry over into a smaller
            ' one.
            FldLen1 = 0 : FldLen2 = 0 : FldLen3 = 0 : FldLen4 = 0 : FldLen5 = 0 : FldLen6 = 0 : FldLen7 = 0 : FldLen8 = 0 : FldLen9 = 0
            FldChr1 = 0 : FldChr5 = 0 : FldChr7 = 0 : FldChr8 = 0
            ' XFont is rebuilt at the trial size so that every MeasureString call in this pass
            ' uses it.
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            ' TAMT accumulates the line amounts, and resetting it on each pass keeps only the
            ' total from the final, accepted pass.
            TAMT = 0
            PIRECNO = 1
            ' Renumbers ITMREC as 1, 2, 3 and so on in FCTYPINO index order, then stamps the first
            ' record's OTL1 with a banner built from its FCTY. This runs on every pass and writes
            ' the same values each time. With RecordCount 0 nothing is written and the measuring
            ' loop does not run, so all widths stay 0, DifLen becomes 11722 and the fit loop ends
            ' at size 11.
            If Rs4.RecordCount > 0 Then
                Rs4.Index = "FCTYPINO"
                Rs4.MoveFirst()
                While Not Rs4.EOF
                    Rs4.Fields("ITMREC").Value = PIRECNO
                    Rs4.Update()
                    Rs4.MoveNext()
                    PIRECNO += 1
                End While
                Rs4.MoveFirst()
                OMFA = Rs4.Fields("FCTY").Value
                Rs4.Fields("OTL1").Value = ">>>>> FACTORY " & OMFA & " <<<<<"
                Rs4.Update()
                ' Rewinds again because the renumbering loop left the cursor at EOF; the measuring
                ' loop must start from the first record.
                Rs4.MoveFirst()
            End If
            Do While Not Rs4.EOF
                Call InvUnit()
                ' Each width is MeasureString's width times 15, parked in a text box and read back
                ' with CDbl. FldLen1 keeps the widest item number, including its trailing period.
                Text61.Text = g.MeasureString((Rs4.Fields("ITMREC").Value & "."), XFont).Width * 15
                If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text)
                ' The OptNbr options choose what goes into columns B and C. Option 20 leaves both
                ' empty, options 0 to 5 put one number field in B and zero C, and options 6 to 19
                ' put a pair of number fields into B and C, keeping the widest of each.
                If OptNbr20.Checked Then FldLen2 = 0 : FldLen3 = 0
                If OptNbr0.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CODENBR").Value, XFont).Width * 15 : If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr1.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CBCNBR").Value, XFont).Width * 15 : If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr2.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15 : If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr3.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15 : If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr4.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15 : If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr5.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15 : If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr6.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CODENBR").Value, XFont).Width * 15 : If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15 : If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr7.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CODENBR").Value, XFont).Width * 15 : If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15 : If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr8.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CODENBR").Value, XFont).Width * 15 : If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15 : If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr9.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CODENBR").Value, XFont).Width * 15 : If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15 : If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr10.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CBCNBR").Value, XFont).Width * 15 : If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15 : If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr11.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CBCNBR").Value, XFont).Width * 15 : If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15 : If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr12.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CBCNBR").Value, XFont).Width * 15 : If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15 : If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr13.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CBCNBR").Value, XFont).Width * 15 : If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15 : If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr14.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15 : If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15 : If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr15.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15 : If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15 : If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr16.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15 : If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15 : If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr17.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15 : If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15 : If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr18.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15 : If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15 : If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr19.Checked Then
                    Text62.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15 : If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15 : If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                For e = 1 To 10
                    If OptDes0.Checked Then
                        DESVAR1 = "DESP" & Format(e, "##")
                    ElseIf OptDes1.Checked Then
                        DESVAR1 = "DESE" & Format(e, "##")
                    ElseIf OptDes2.Checked Then
                        DESVAR1 = "DESC" & Format(e, "##")
                    Else
                        DESVAR1 = "DES" & Format(e, "##")
                    End If
                    If Not IsDBNull(Rs4.Fields(DESVAR1).Value) Then
                        Text64.Text = g.MeasureString(Rs4.Fields(DESVAR1).Value, XFont).Width * 15
                    Else
                        Text64.Text = 0
                    End If
                    If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                Next
                ' With OptBnd1 checked, the text built from BRAND, MODELA, MODELB and YEA is
                ' considered only if it is wider than the current FldLen4. Under 3600 it becomes
                ' the new width and BndLin is 1. At 3600 or more it is split into BRAND+MODELA and
                ' MODELB+YEA, either half may widen FldLen4, and BndLin is 2. A null BRAND
                ' measures 0 and changes nothing.
                If OptBnd1.Checked Then
                    If Not IsDBNull(Rs4.Fields("BRAND").Value) Then
                        Text64.Text = g.MeasureString((Trim(Rs4.Fields("BRAND").Value) & Trim(Rs4.Fields("MODELA").Value) & Trim(Rs4.Fields("MODELB").Value) & Trim(Rs4.Fields("YEA").Value)), XFont).Width * 15
                        Text610.Text = g.MeasureString((Trim(Rs4.Fields("BRAND").Value) & Trim(Rs4.Fields("MODELA").Value)), XFont).Width * 15
                        Text611.Text = g.MeasureString((Trim(Rs4.Fields("MODELB").Value) & Trim(Rs4.Fields("YEA").Value)), XFont).Width * 15
                    Else
                        Text64.Text = 0 : Text610.Text = 0 : Text611.Text = 0
                    End If
                    If CDbl(Text64.Text) > FldLen4 Then
                        If CDbl(Text64.Text) < 3600 Then
                            FldLen4 = CDbl(Text64.Text) : BndLin = 1
                        Else
                            BndLin = 2
                            If CDbl(Text610.Text) > FldLen4 Then FldLen4 = CDbl(Text610.Text)
                            If CDbl(Text611.Text) > FldLen4 Then FldLen4 = CDbl(Text611.Text)
                        End If
                    End If
                Else
                    BndLin = 0
                End If
                ' The quantity width gets 30 units beyond the measured text.
                Text65.Text = g.MeasureString(Rs4.Fields("PSHQTY").Value, XFont).Width * 15 + 30 : If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
                ' Column F measures CUNIT when OptKind1 is checked and UNIT otherwise.
                If OptKind1.Checked Then
                    Text66.Text = g.MeasureString(Rs4.Fields("CUNIT").Value, XFont).Width * 15 : If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)
                Else
                    Text66.Text = g.MeasureString(Rs4.Fields("UNIT").Value, XFont).Width * 15 : If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)
                End If
                ' The price field follows the kind option (UPCBC, QUP, UPUDR, else UPINV), and the
                ' decimal option sets 0, 1, 3 or 4 places, with 2 as the default. The price is
                ' formatted to those places, measured, and parsed back into MQUP, so amounts below
                ' use the rounded price. Example: UPINV 1.2345 with OptDci1 gives "1.2", MQUP 1.2,
                ' and 10 pieces give 12.00.
                If OptKind1.Checked Then
                    If OptDci0.Checked Then
                        ' Val is used rather than CDbl because the all-# pattern renders 0 as an
                        ' empty string, which Val reads as 0.
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "##########"), XFont).Width * 15
                        MQUP = Val(Format(Rs4.Fields("UPCBC").Value, "##########"))
                    ElseIf OptDci1.Checked Then
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "#######0.0"), XFont).Width * 15
                        MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#######0.0"))
                    ElseIf OptDci3.Checked Then
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "#####0.000"), XFont).Width * 15
                        MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#####0.000"))
                    ElseIf OptDci4.Checked Then
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "####0.0000"), XFont).Width * 15
                        MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "####0.0000"))
                    Else
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "######0.00"), XFont).Width * 15
                        MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "######0.00"))
                    End If
                ElseIf OptKind3.Checked Then
                    If OptDci0.Checked Then
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "##########"), XFont).Width * 15
                        MQUP = Val(Format(Rs4.Fields("QUP").Value, "##########"))
                    ElseIf OptDci1.Checked Then
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "#######0.0"), XFont).Width * 15
                        MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#######0.0"))
                    ElseIf OptDci3.Checked Then
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "#####0.000"), XFont).Width * 15
                        MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#####0.000"))
                    ElseIf OptDci4.Checked Then
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "####0.0000"), XFont).Width * 15
                        MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "####0.0000"))
                    Else
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "######0.00"), XFont).Width * 15
                        MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "######0.00"))
                    End If
                ElseIf OptKind4.Checked Then
                    If OptDci0.Checked Then
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "##########"), XFont).Width * 15
                        MQUP = Val(Format(Rs4.Fields("UPUDR").Value, "##########"))
                    ElseIf OptDci1.Checked Then
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "#######0.0"), XFont).Width * 15
                        MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#######0.0"))
                    ElseIf OptDci3.Checked Then
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "#####0.000"), XFont).Width * 15
                        MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "#####0.000"))
                    ElseIf OptDci4.Checked Then
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "####0.0000"), XFont).Width * 15
                        MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "####0.0000"))
                    Else
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "######0.00"), XFont).Width * 15
                        MQUP = CDbl(Format(Rs4.Fields("UPUDR").Value, "######0.00"))
                    End If
                Else
                    If OptDci0.Checked Then
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "##########"), XFont).Width * 15
                        MQUP = Val(Format(Rs4.Fields("UPINV").Value, "##########"))
                    ElseIf OptDci1.Checked Then
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "#######0.0"), XFont).Width * 15
                        MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#######0.0"))
                    ElseIf OptDci3.Checked Then
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "#####0.000"), XFont).Width * 15
                        MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#####0.000"))
                    ElseIf OptDci4.Checked Then
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "####0.0000"), XFont).Width * 15
                        MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "####0.0000"))
                    Else
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "######0.00"), XFont).Width * 15
                        MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "######0.00"))
                    End If
                End If
                If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                ' The line amount is PSHQTY times the rounded MQUP; it is formatted to two places
                ' for measuring and added to TAMT at two places. Under OptKind1 a null UPCBC skips
                ' both steps, so neither TAMT nor Text68 changes for that record.
                If OptKind1.Checked Then
                    If Not IsDBNull(Rs4.Fields("UPCBC").Value) Then
                        Text68.Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * MQUP, "######0.00"), XFont).Width * 15 : TAMT += CDbl(Format(MQUP * Rs4.Fields("PSHQTY").Value, "#######0.00"))
                    End If
                ElseIf OptKind3.Checked Then
                    Text68.Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * MQUP, "######0.00"), XFont).Width * 15 : TAMT += CDbl(Format(MQUP * Rs4.Fields("PSHQTY").Value, "#######0.00"))
                Else
                    Text68.Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * MQUP, "######0.00"), XFont).Width * 15 : TAMT += CDbl(Format(MQUP * Rs4.Fields("PSHQTY").Value, "#######0.00"))
                End If
                If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                ' MDLR is measured once per record, and its width sizes both column G and column
                ' I.
                Text69.Text = g.MeasureString(MDLR, XFont).Width * 15 : If CDbl(Text69.Text) > FldLen9 Then FldLen9 = CDbl(Text69.Text)
                MFA = Rs4.Fields("FCTY").Value
                ' After advancing, an FCTY that differs from the last one seen stamps the new
                ' record's OTL1 with a banner, so each factory's first record in FCTYPINO order
                ' carries one. Example: factories A, A, B give banners on records 1 and 3.
                Rs4.MoveNext()
                If Not Rs4.EOF Then
                    If Rs4.Fields("FCTY").Value <> OMFA Then
                        OMFA = Rs4.Fields("FCTY").Value
                        MFA = Rs4.Fields("FCTY").Value
                        Rs4.Fields("OTL1").Value = ">>>>> FACTORY " & MFA & " <<<<<"
                        Rs4.Update()
                    End If
                End If
            Loop
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 * 2
            ' Spare width is 11740 minus the total minus 18. Example: TtlWidth 11000 gives DifLen
            ' 722, and with column C in use EaMLen = Int(722 / 7) = 103, so the loop ends.
            ' TtlWidth 11700 gives 22 and EaMLen 3, so the font drops and DifLen resets to 0. A
            ' negative DifLen also drops the font.
            DifLen = 11740 - TtlWidth - 18
            If DifLen >= 14 Then
                ' The spare width is shared out as padding: columns A to D get a full share and E
                ' to J a half share each, which makes seven shares. When column C is unused
                ' (OptNbr20 or options 0 to 5), C gets no padding, leaving six shares.
                If OptNbr20.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False And OptNbr5.Checked = False Then
                    EaMLen = Int(DifLen / 7)
                Else
                    EaMLen = Int(DifLen / 6)
                End If
                ' Padding below 20 per share is rejected. DifLen is reset to 0 so that the outer
                ' condition repeats the pass at the smaller font.
                If EaMLen < 20 Then
                    FONTSZ -= 1
                    DifLen = 0
                Else
                    EaMLen = EaMLen
                End If
            Else
                ' The content is already too wide, so the font shrinks; DifLen is below 14 here,
                ' so the loop repeats.
                FONTSZ -= 1
            End If
        Loop
        ' Each Excel column width is the measured width plus its padding, divided by 129.17118.
        ' Example: FldLen1 400 with EaMLen 103 gives 503 / 129.17118 ≈ 3.89 for column A.
        FldChr1 = (FldLen1 + EaMLen) / 129.17118
        FldChr2 = (FldLen2 + EaMLen) / 129.17118
        ' Column C gets width 0, with no padding, when no second number column is chosen.
        If OptNbr20.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False And OptNbr5.Checked = False Then
            FldChr3 = (FldLen3 + EaMLen) / 129.17118
        Else
            FldChr3 = 0
        End If
        FldChr4 = (FldLen4 + EaMLen) / 129.17118
        FldChr5 = (FldLen5 + (EaMLen / 2)) / 129.17118
        FldChr6 = (FldLen6 + (EaMLen / 2)) / 129.17118
        FldChr7 = (FldLen9 + (EaMLen / 2)) / 129.17118
        FldChr8 = (FldLen7 + (EaMLen / 2)) / 129.17118
        FldChr9 = (FldLen9 + (EaMLen / 2)) / 129.17118
        FldChr10 = (FldLen8 + (EaMLen / 2)) / 129.17118
        ' PAGEHIGH is the usable height per page for the chosen paper, and PAGEREST counts down
        ' from it as rows are written.
        If OptPaper0.Checked Then
            PAGEHIGH = 805
        Else
            PAGEHIGH = 734.855
        End If
        ' Each row written in this method is LINH high and subtracts LINH from PAGEREST.
        ' SignHeight grows by PAGEHIGH at each page break, and RowTrn is the last used sheet row,
        ' incremented before each row is written.
        LINH = 16
        SignHeight = 0 : PAGEREST = PAGEHIGH : RowTrn = 0
        ' Starts a new Excel instance and workbook. oXL, oBook and oSheet are kept in fields so
        ' that the page setup at the end works on the same sheet.
        oXL = New Excel.Application
        oBook = oXL.Workbooks.Add
        oSheet = oBook.Worksheets(1)
        oSheet.Range("A1").ColumnWidth = FldChr1
        oSheet.Range("B1").ColumnWidth = FldChr2
        oSheet.Range("C1").ColumnWidth = FldChr3
        oSheet.Range("D1").ColumnWidth = FldChr4
        oSheet.Range("E1").ColumnWidth = FldChr5
        oSheet.Range("F1").ColumnWidth = FldChr6
        oSheet.Range("G1").ColumnWidth = FldChr7
        oSheet.Range("H1").ColumnWidth = FldChr8
        oSheet.Range("I1").ColumnWidth = FldChr9
        oSheet.Range("J1").ColumnWidth = FldChr10
        HAVEPRT = "Y"
        Rect = 1 : Pag = 1
        ' Guards MoveFirst, which raises an error on an empty recordset; with no records the
        ' output loop is skipped and only ExcelInvP3Hks and the page setup run.
        If Not (Rs4.BOF And Rs4.EOF) Then Rs4.MoveFirst()
        Do While Not Rs4.EOF
            ' The window title reports the total record count and the current position while the
            ' export runs.
            Me.Text = " 資料庫共有 " & Rs4.RecordCount & " 筆資料,  目前轉到第  " & Rs4.AbsolutePosition & " 筆 !!"
            ' TtlLin is the number of sheet lines this record needs: one for the first description
            ' line, one for each non-blank description 2 to 10, plus the brand lines. Example:
            ' three descriptions filled and a brand wider than column D give 1 + 2 + 2 = 5.
            TtlLin = 1
            ' OMK holds up to the first 70 characters of the factory banner, or is empty for
            ' records without one.
            If Not IsDBNull(Rs4.Fields("OTL1").Value) AndAlso Rs4.Fields("OTL1").Value <> "" Then
                OMK = Mid(Rs4.Fields("OTL1").Value, 1, 70)
            Else
                OMK = ""
            End If
            For e = 1 To 10
                If OptDes0.Checked Then
                    DESVAR1 = "DESP" & Format(e, "##")
                ElseIf OptDes1.Checked Then
                    DESVAR1 = "DESE" & Format(e, "##")
                ElseIf OptDes2.Checked Then
                    DESVAR1 = "DESC" & Format(e, "##")
                Else
                    DESVAR1 = "DES" & Format(e, "##")
                End If
                If e > 1 Then
                    If Not IsDBNull(Rs4.Fields(DESVAR1).Value) AndAlso Trim(Rs4.Fields(DESVAR1).Value) <> "" Then
                        TtlLin += 1
                    End If
                End If
            Next
            If OptBnd1.Checked Then
                If Not IsDBNull(Rs4.Fields("BRAND").Value) Then
                    Text64.Text = g.MeasureString((Trim(Rs4.Fields("BRAND").Value) & Trim(Rs4.Fields("MODELA").Value) & Trim(Rs4.Fields("MODELB").Value) & Trim(Rs4.Fields("YEA").Value)), XFont).Width * 15
                    Text610.Text = g.MeasureString((Trim(Rs4.Fields("BRAND").Value) & Trim(Rs4.Fields("MODELA").Value)), XFont).Width * 15
                    Text611.Text = g.MeasureString((Trim(Rs4.Fields("MODELB").Value) & Trim(Rs4.Fields("YEA").Value)), XFont).Width * 15
                Else
                    Text64.Text = 0 : Text610.Text = 0 : Text611.Text = 0
                End If
                ' The brand takes one line only if it is narrower than the description column, and
                ' none when the brand measures 0.
                If CDbl(Text64.Text) > 0 Then
                    If CDbl(Text64.Text) < FldLen4 Then
                        BndLin = 1
                    Else
                        BndLin = 2
                    End If
                Else
                    BndLin = 0
                End If
            Else
                BndLin = 0
            End If
            TtlLin += BndLin
            ' When Rect is 1 the page headings are written: ExcelTitle with MTIT "0" on page 1 and
            ' "1" on later pages, then the column titles at the final FONTSZ. Within this method
            ' Rect is set to 1 only, before the loop.
            If Rect = 1 Then
                If Pag = 1 Then
                    MTIT = "0"
                    Call ExcelTitle()
                Else
                    MTIT = "1"
                    Call ExcelTitle()
                End If
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Call ExcelClmTleHks()
                ' On page 1 only, Text820 and Text821, when not blank, each get a full-width
                ' merged row with side borders. The bottom border goes under whichever of the two
                ' is written last.
                If Pag = 1 Then
                    If Trim(Text820.Text) <> "" Then
                        RowTrn += 1
                        Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 1
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        If Trim(Text821.Text) = "" Then oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = Text820.Text
                        PAGEREST -= LINH
                    End If
                    If Trim(Text821.Text) <> "" Then
                        RowTrn += 1
                        Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 1
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = Text821.Text
                        PAGEREST -= LINH
                    End If
                End If
                ' A non-blank Text874 adds a row in which A to D stay empty and the text is placed
                ' across merged E to J.
                If Not IsDBNull(Text874.Text) And Trim(Text874.Text) <> "" Then
                    RowTrn += 1
                    Range1 = "A" & RowTrn : Range2 = "D" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = ""
                    Range1 = "E" & RowTrn : Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = Text874.Text
                    PAGEREST -= LINH
                End If
                ' The factory banner of the record that opens the page is written under the
                ' headings.
                If OMK <> "" Then
                    RowTrn += 1
                    Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                    oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = OMK
                    PAGEREST -= LINH
                End If
                MTIT = "1"
                e = 1
                xxi = e
                Call FldKindHks()
                Rs4.MoveNext()
            Else
                For e = 1 To TtlLin
                    xxi = e
                    ' A line is written only while at least 1.5 rows of height remain (24 with
                    ' LINH 16); otherwise the page is closed first.
                    If PAGEREST >= (LINH * 1.5) Then
                        If e = 1 Then
                            If OMK <> "" Then
                                RowTrn += 1
                                Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                                oXL.Range(Range1, Range2).Merge()
                                oXL.Range(Range1).HorizontalAlignment = 1
                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                oXL.Range(Range1).Font.Size = FONTSZ
                                oXL.Range(Range1).Font.Bold = False
                                oXL.Range(Range1).VerticalAlignment = 3
                                oXL.Range(Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                                oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                                oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                                oXL.Range(Range1).RowHeight = LINH
                                oXL.Range(Range1).Value = OMK
                                PAGEREST -= LINH
                            End If
                        End If
                        MTIT = "2"
                        Call FldKindHks()
                    Else
                        ' Decrementing e makes Next return to the same value, so the line that did
                        ' not fit is retried on the new page.
                        e = e - 1
                        ' The footer row absorbs the leftover height: with PAGEREST 20 it is 16 +
                        ' 20 = 36 high, filling the rest of the page. A negative remainder is
                        ' clamped to 0 first.
                        If PAGEREST < 0 Then PAGEREST = 0
                        RowTrn += 1
                        Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                        XFont = New Font("TIMES NEW ROMAN", 10)
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                        oXL.Range(Range1).RowHeight = LINH + PAGEREST
                        ' The footer shows the page number; Pag then advances and PAGEREST refills
                        ' to a full page.
                        oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                        Pag += 1
                        SignHeight += PAGEHIGH : PAGEREST = PAGEHIGH
                        MTIT = "1"
                        Call ExcelTitle()
                        ' After a break XFont is size 10 and PAGTRN is "Y" when the column titles
                        ' are written again. The Text874 row follows, as on page 1.
                        XFont = New Font("TIMES NEW ROMAN", 10) : PAGTRN = "Y"
                        Call ExcelClmTleHks()
                        If Not IsDBNull(Text874.Text) And Trim(Text874.Text) <> "" Then
                            RowTrn += 1
                            Range1 = "A" & RowTrn : Range2 = "D" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                            oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = ""

                            Range1 = "E" & RowTrn : Range2 = "J" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = FONTSZ
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                            oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = Text874.Text
                            PAGEREST -= LINH
                        End If
                    End If
                Next
                ' The cursor advances only after every line of the record has been placed,
                ' including lines moved to a new page.
                Rs4.MoveNext()
            End If
        Loop
        ' ExcelInvP3Hks runs once, after the last record and before Rs4 and Conn4 are closed.
        Call ExcelInvP3Hks()
        Rs4.Close()
        Conn4.Close() : RsOp4 = "N" : Me.Text = "EXCEL 現正與印表機溝通 !!   "
        ' Paper size follows the same option that chose PAGEHIGH: A4 for OptPaper0 and Letter
        ' otherwise. Only the bottom margin differs between the two.
        If OptPaper0.Checked Then
            oSheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperA4
            oSheet.DisplayPageBreaks = True
            oSheet.PageSetup.LeftMargin = 28.0
            oSheet.PageSetup.RightMargin = 1.0
            oSheet.PageSetup.TopMargin = 28.8
            oSheet.PageSetup.BottomMargin = 23.2
        Else
            oSheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperLetter
            oSheet.DisplayPageBreaks = True
            oSheet.PageSetup.LeftMargin = 28.0
            oSheet.PageSetup.RightMargin = 1.0
            oSheet.PageSetup.TopMargin = 28.8
            oSheet.PageSetup.BottomMargin = 43.2
        End If
        ' Excel is made visible and left under user control, with the workbook open. CmdEnd is
        ' then shown, positioned and sized by ScrRate and ScrRate2.
        XlsOpen = "Y" : oXL.UserControl = True : oXL.Visible = True
        CmdEnd.Visible = True : CmdEnd.Text = "印好了, 請點一下這裏 !!"
        CmdEnd.Top = ScrRate * 1750
        CmdEnd.Left = ScrRate2 * 1500
        CmdEnd.Height = ScrRate * 500
        CmdEnd.Width = ScrRate2 * 2000
    End Sub
End Class
