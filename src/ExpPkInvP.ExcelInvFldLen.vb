' Sizes the columns of an exported invoice table so that the rows of the Rs4 recordset fit a fixed
' width budget, lowering font sizes until they do. Each pass of the outer loop renumbers the rows
' and writes order headings into OTL1. It then walks every row once, measuring the text of each
' column at the current Times New Roman size and keeping the widest value per column in FldLen1 to
' FldLen9. The sum of those widths is compared with 11400; when the spare width, or its share per
' column, is too small, FONTSZ drops by one point and the whole walk repeats. The walk also leaves
' ExpTableStru.MQUP, the running total TAMT, BndLin and EaMLen set on the form, and a final bold
' pass over BTL1 sets FONTSZ2, stepping it down by half points when the widest title is too long.
Imports ADODB

Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves the Rs4 cursor throughout and writes ITMREC and OTL1 back to the rows with Update, so
    ''' callers get the rows renumbered and headed as well as the column widths.
    ''' </summary>
    Sub ExcelInvFldLen()
        ' Both sizes start at 11 points on every call; FONTSZ is lowered only by the sizing loop
        ' below and FONTSZ2 only by the title pass at the end.
        FONTSZ = 11
        FONTSZ2 = 11
        ' Zero is below the exit threshold of 15, so the sizing loop runs at least once.
        DifLen = 0
        ' A pass ends the loop only when DifLen finishes at 15 or more with the per-column share
        ' EaMLen at least 20; every other outcome lowers FONTSZ by one point and measures all rows
        ' again.
        Do While DifLen < 15

            ' A new font is built each pass so the measurements follow the FONTSZ chosen at the
            ' end of the previous pass.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            ' All maxima and the running total restart at zero each pass, so only the final font
            ' size contributes to the values left behind.
            BTL1WIDTH = 0
            FldLen1 = 0
            FldLen2 = 0
            FldLen3 = 0
            FldLen4 = 0
            FldLen5 = 0
            FldLen6 = 0
            FldLen7 = 0
            FldLen8 = 0
            FldLen9 = 0
            FldChr1 = 0
            FldChr5 = 0
            FldChr7 = 0
            FldChr8 = 0
            TAMT = 0
            ' ITMREC is rewritten as 1, 2, 3 and so on in the order of the chosen index, so the
            ' row numbers measured for column 1 follow the order in which the rows are walked.
            PIRECNO = 1
            If Rs4.RecordCount > 0 Then
                ' Case types other than ST sort by FCTYPINO when OptKind1 is checked and by
                ' PINOSRCN otherwise; ST rows are sorted by ITMREC.
                If CaseType <> "ST" Then
                    If OptKind1.Checked = True Then
                        Rs4.Index = "FCTYPINO"
                    Else
                        Rs4.Index = "PINOSRCN"
                    End If
                Else
                    ' Requery reloads the ST rows from their source before they are put in ITMREC
                    ' order.
                    Rs4.Requery()
                    Rs4.Index = "ITMREC"
                End If
                Rs4.MoveFirst()
                Do While Rs4.EOF = False
                    ' Each row is saved with Update before moving on, so the new number is written
                    ' to the row rather than held as a pending edit.
                    Rs4.Fields("ITMREC").Value = PIRECNO

                    Rs4.Update()
                    Rs4.MoveNext()

                    PIRECNO = PIRECNO + 1
                Loop
                ' Back on the first row, which starts the first order and so receives the first
                ' heading.
                Rs4.MoveFirst()
                ' OPINO holds the order number of the group being walked; the walk below compares
                ' each next row against it to find where a new order begins.
                ExpTableStru.OPINO = Rs4.Fields("PINO").Value
                If CaseType <> "RT" Then
                    ' A null or zero BATCH gives the plain heading; otherwise the heading also
                    ' carries PKNO followed by the batch in parentheses.
                    If IsDBNull(Rs4.Fields("BATCH").Value) OrElse Rs4.Fields("BATCH").Value = 0 Then
                        Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & ExpTableStru.OPINO + " <<<<<"
                    Else
                        Rs4.Fields("OTL1").Value = ">> ORDER [PEDIDO] NO. " & ExpTableStru.OPINO + " [" & Rs4.Fields("PKNO").Value & "(" & Rs4.Fields("BATCH").Value & ")] <<"
                    End If
                    Rs4.Update()
                    Rs4.MoveFirst()
                Else
                    ' RT headings on the first row leave out the batch whatever BATCH holds.
                    Rs4.Fields("OTL1").Value = ">> ORDER [PEDIDO] NO. " & ExpTableStru.OPINO + " <<"
                    Rs4.Update()
                    Rs4.MoveFirst()
                End If
            End If
            ' Restarts numbering for the second renumbering inside the walk, which applies only to
            ' non-ST sets with OptKind1 checked.
            PIRECNO = 1
            ' Every branch at the bottom of the body calls MoveNext exactly once, so each row is
            ' measured once per pass.
            While Rs4.EOF = False
                Call InvUnit()

                ' Title widths are tracked here at the regular font, but the bold pass after the
                ' loop replaces BTL1WIDTH whenever Rs4 has rows.
                If Not IsDBNull(Rs4.Fields("BTL1").Value) AndAlso Trim(Rs4.Fields("BTL1").Value) <> "" Then
                    ' Each width is multiplied by 15 so it is in the same units as the 11400
                    ' budget and the 3600 and 11000 limits used further down.
                    BTLLEN = g.MeasureString(Rs4.Fields("BTL1").Value, XFont).Width * 15
                Else
                    BTLLEN = 0
                End If
                If BTLLEN > BTL1WIDTH Then BTL1WIDTH = BTLLEN

                ' For ELLEVAN with customer R001, the first column holds "(SRCN)" followed by
                ' CSREC2, so both widths are added together.
                If CaseType = "ELLEVAN" And Trim(UCase(ExpTableStru.MCSTM)) = "R001" Then
                    Text61.Text = g.MeasureString("(" & Rs4.Fields("SRCN").Value & ")", XFont).Width * 15 + g.MeasureString(Rs4.Fields("CSREC2").Value & "", XFont).Width * 15
                Else
                    ' Both option paths measure the same text, the row number with a period, e.g.
                    ' "12.".
                    If OptIndex1.Checked = True Then
                        Text61.Text = g.MeasureString(Rs4.Fields("ITMREC").Value & ".", XFont).Width * 15
                    Else
                        Text61.Text = g.MeasureString(Rs4.Fields("ITMREC").Value & ".", XFont).Width * 15
                    End If
                End If
                ' Text61 to Text611 serve only as holders for measured numbers; CDbl reads them
                ' back, so each FldLen keeps the widest value seen so far in the pass.
                If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text)
                'Number
                If OptNbr21.Checked = True Then
                    ' With OptNbr21 no number column is shown, so FldLen2 is forced to 0; column 3
                    ' then holds the CCDE remark only for RT with OptRmk0.
                    FldLen2 = 0
                    If CaseType = "RT" Then
                        If OptRmk0.Checked = True Then
                            Text63.Text = g.MeasureString(Rs4.Fields("CCDE").Value, XFont).Width * 15
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                    Else
                        ' Outside RT the remark column is reset on every row, so it ends the pass
                        ' at 0.
                        FldLen3 = 0
                    End If
                End If
                ' OptNbr0 to OptNbr5 each fill column 2 with one number field and use column 3
                ' only for the RT remark; SASOINV invoices take SASONBR in place of CODENBR.
                If OptNbr0.Checked = True Then
                    If ExpTableStru.PRTFORM = "SASOINV" Then
                        Text62.Text = g.MeasureString(Rs4.Fields("SASONBR").Value, XFont).Width * 15
                    Else
                        Text62.Text = g.MeasureString(Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    End If
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    If CaseType = "RT" Then
                        If OptRmk0.Checked = True Then
                            Text63.Text = g.MeasureString(Rs4.Fields("CCDE").Value, XFont).Width * 15
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                    Else
                        FldLen3 = 0
                    End If
                End If
                If OptNbr1.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    If CaseType = "RT" Then
                        If OptRmk0.Checked = True Then
                            Text63.Text = g.MeasureString(Rs4.Fields("CCDE").Value, XFont).Width * 15
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                    Else
                        FldLen3 = 0
                    End If
                End If
                If OptNbr2.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    If CaseType = "RT" Then
                        If OptRmk0.Checked = True Then
                            Text63.Text = g.MeasureString(Rs4.Fields("CCDE").Value, XFont).Width * 15
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                    Else
                        FldLen3 = 0
                    End If
                End If

                If OptNbr3.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    If CaseType = "RT" Then
                        If OptRmk0.Checked = True Then
                            Text63.Text = g.MeasureString(Rs4.Fields("CCDE").Value, XFont).Width * 15
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                    Else
                        FldLen3 = 0
                    End If
                End If
                If OptNbr4.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    If CaseType = "RT" Then
                        If OptRmk0.Checked = True Then
                            Text63.Text = g.MeasureString(Rs4.Fields("CCDE").Value, XFont).Width * 15
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                    Else
                        FldLen3 = 0
                    End If
                End If
                If OptNbr5.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    If CaseType = "RT" Then
                        If OptRmk0.Checked = True Then
                            Text63.Text = g.MeasureString(Rs4.Fields("CCDE").Value, XFont).Width * 15
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                    Else
                        FldLen3 = 0
                    End If
                End If
                ' OptNbr6 to OptNbr20 show two numbers, measuring the first into column 2 and the
                ' second into column 3, so the CCDE remark width is not used with these options.
                If OptNbr6.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr7.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr8.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr9.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr10.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr11.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr12.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr13.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr14.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr15.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr16.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr17.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr18.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr19.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr20.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                ' SASOINV descriptions come from the two SDES lines; Format(gk, "##") adds no
                ' leading zero, so the fields read are SDES1 and SDES2.
                If ExpTableStru.PRTFORM = "SASOINV" Then
                    For gk As Integer = 1 To 2
                        DESVAR1 = "SDES" & Format(gk, "##")
                        ' A null line counts as width 0 and so cannot raise FldLen4.
                        If Not IsDBNull(Rs4.Fields(DESVAR1).Value) Then
                            Text64.Text = g.MeasureString(Rs4.Fields(DESVAR1).Value, XFont).Width * 15

                        Else
                            Text64.Text = 0
                        End If
                        If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                    Next
                Else
                    ' Other forms scan ten description lines in the set picked by OptDes0, OptDes1
                    ' or OptDes2, falling back to DES, so names run DESP1, DESP2 up to DESP10.
                    For gn As Integer = 1 To 10
                        If OptDes0.Checked = True Then
                            DESVAR1 = "DESP" & Format(gn, "##")
                        Else
                            If OptDes1.Checked = True Then
                                DESVAR1 = "DESE" & Format(gn, "##")
                            Else
                                If OptDes2.Checked = True Then
                                    DESVAR1 = "DESC" & Format(gn, "##")
                                Else
                                    DESVAR1 = "DES" & Format(gn, "##")
                                End If
                            End If
                        End If

                        If Not IsDBNull(Rs4.Fields(DESVAR1).Value) Then
                            Text64.Text = g.MeasureString(Rs4.Fields(DESVAR1).Value, XFont).Width * 15

                        Else
                            Text64.Text = 0
                        End If
                        If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                    Next
                End If
                'List Brand 
                If CaseType = "SAYO" And ExpTableStru.PRTFORM = "PIFBND" Then
                    ' For SAYO with PIFBND the brand is one line, FBND followed by "BRAND: " and
                    ' then trimmed; BndLin becomes 1 whenever OptBnd1 is checked, whether or not
                    ' that line widens column 4.
                    If OptBnd1.Checked = True Then
                        If Not IsDBNull(Rs4.Fields("FBND").Value) Then
                            Text64.Text = g.MeasureString(Trim(Rs4.Fields("FBND").Value & "BRAND: "), XFont).Width * 15
                        Else
                            Text64.Text = 0
                        End If

                        If CDbl(Text64.Text) > FldLen4 Then
                            FldLen4 = CDbl(Text64.Text)
                            BndLin = 1
                        Else
                            BndLin = 1
                        End If
                    Else
                        BndLin = 0
                    End If
                Else
                    ' Other cases measure brand, both models and year as one line and also as two
                    ' halves, BRAND with MODELA and MODELB with YEA, so the choice below can split
                    ' a long line.
                    If OptBnd1.Checked = True Then
                        If Not IsDBNull(Rs4.Fields("BRAND").Value) Then
                            Text64.Text = g.MeasureString(Trim(Rs4.Fields("BRAND").Value) + Trim(Rs4.Fields("MODELA").Value) + Trim(Rs4.Fields("MODELB").Value) + Trim(Rs4.Fields("YEA").Value), XFont).Width * 15
                            Text610.Text = g.MeasureString(Trim(Rs4.Fields("BRAND").Value) + Trim(Rs4.Fields("MODELA").Value), XFont).Width * 15
                            Text611.Text = g.MeasureString(Trim(Rs4.Fields("MODELB").Value) + Trim(Rs4.Fields("YEA").Value), XFont).Width * 15
                        Else
                            Text64.Text = 0
                            Text610.Text = 0
                            Text611.Text = 0
                        End If

                        ' BndLin changes only when the full line is wider than the current
                        ' FldLen4; a row that fits leaves BndLin as an earlier row set it.
                        If CDbl(Text64.Text) > FldLen4 Then
                            ' Under 3600 the single line becomes the column width. At 3600 or more
                            ' the text takes two lines and the column takes the wider half, e.g. a
                            ' 4000 line with halves 2100 and 1900 raises FldLen4 to 2100 when it
                            ' was below that.
                            If Text64.Text < 3600 Then
                                FldLen4 = CDbl(Text64.Text)
                                BndLin = 1
                            Else
                                BndLin = 2
                                If CDbl(Text610.Text) > FldLen4 Then
                                    FldLen4 = CDbl(Text610.Text)
                                End If
                                If CDbl(Text611.Text) > FldLen4 Then
                                    FldLen4 = CDbl(Text611.Text)
                                End If
                            End If
                        End If
                    Else
                        BndLin = 0
                    End If
                End If
                'EndList BndLin

                Text65.Text = g.MeasureString(Rs4.Fields("PSHQTY").Value, XFont).Width * 15 + 30
                ' The quantity width measured above already includes 30 extra, giving that column
                ' a fixed margin before it is compared.
                If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)

                ' Column 6 shows CUNIT when OptKind1 is checked and UNIT otherwise.
                If OptKind1.Checked = True Then
                    Text66.Text = g.MeasureString(Rs4.Fields("CUNIT").Value, XFont).Width * 15
                    If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)
                Else
                    Text66.Text = g.MeasureString(Rs4.Fields("UNIT").Value, XFont).Width * 15
                    If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)
                End If
                ' The unit price comes from UPCBC for OptKind1, QUP for OptKind3, UPUDR for
                ' Optkind4, else UPBRANCH on SASOINV and UPINV on other forms. OptDci0, 1, 3 and 4
                ' give 0, 1, 3 and 4 decimals and anything else gives 2, e.g. 12.3 becomes
                ' "12.30".
                If OptKind1.Checked = True Then
                    If OptDci0.Checked = True Then
                        ' With the all-# format a zero price formats to empty text.
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "##########"), XFont).Width * 15
                        ' MQUP keeps the formatted price text, so the amount below is computed
                        ' from the price as printed rather than the stored value.
                        ExpTableStru.MQUP = Format(Rs4.Fields("UPCBC").Value, "##########")
                    Else
                        If OptDci1.Checked = True Then
                            Text67.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "#######0.0"), XFont).Width * 15
                            ExpTableStru.MQUP = Format(Rs4.Fields("UPCBC").Value, "#######0.0")
                        Else
                            If OptDci3.Checked = True Then
                                Text67.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "#####0.000"), XFont).Width * 15
                                ExpTableStru.MQUP = Format(Rs4.Fields("UPCBC").Value, "#####0.000")
                            Else
                                If OptDci4.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "####0.0000"), XFont).Width * 15
                                    ExpTableStru.MQUP = Format(Rs4.Fields("UPCBC").Value, "####0.0000")
                                Else
                                    Text67.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "######0.00"), XFont).Width * 15
                                    ExpTableStru.MQUP = Format(Rs4.Fields("UPCBC").Value, "######0.00")
                                End If
                            End If
                        End If
                    End If
                Else
                    If OptKind3.Checked = True Then
                        If OptDci0.Checked = True Then
                            Text67.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "##########"), XFont).Width * 15
                            ExpTableStru.MQUP = Format(Rs4.Fields("QUP").Value, "##########")
                        Else
                            If OptDci1.Checked = True Then
                                Text67.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "#######0.0"), XFont).Width * 15
                                ExpTableStru.MQUP = Format(Rs4.Fields("QUP").Value, "#######0.0")
                            Else
                                If OptDci3.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "#####0.000"), XFont).Width * 15
                                    ExpTableStru.MQUP = Format(Rs4.Fields("QUP").Value, "#####0.000")
                                Else
                                    If OptDci4.Checked = True Then
                                        Text67.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "####0.0000"), XFont).Width * 15
                                        ExpTableStru.MQUP = Format(Rs4.Fields("QUP").Value, "####0.0000")
                                    Else
                                        Text67.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "######0.00"), XFont).Width * 15
                                        ExpTableStru.MQUP = Format(Rs4.Fields("QUP").Value, "######0.00")
                                    End If
                                End If
                            End If
                        End If
                    Else
                        If Optkind4.Checked = True Then
                            If OptDci0.Checked = True Then
                                Text67.Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "##########"), XFont).Width * 15
                                ExpTableStru.MQUP = Format(Rs4.Fields("UPUDR").Value, "##########")
                            Else
                                If OptDci1.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "#######0.0"), XFont).Width * 15
                                    ExpTableStru.MQUP = Format(Rs4.Fields("UPUDR").Value, "#######0.0")
                                Else
                                    If OptDci3.Checked = True Then
                                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "#####0.000"), XFont).Width * 15
                                        ExpTableStru.MQUP = Format(Rs4.Fields("UPUDR").Value, "#####0.000")
                                    Else
                                        If OptDci4.Checked = True Then
                                            Text67.Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "####0.0000"), XFont).Width * 15
                                            ExpTableStru.MQUP = Format(Rs4.Fields("UPUDR").Value, "####0.0000")
                                        Else
                                            Text67.Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "######0.00"), XFont).Width * 15
                                            ExpTableStru.MQUP = Format(Rs4.Fields("UPUDR").Value, "######0.00")
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If ExpTableStru.PRTFORM = "SASOINV" Then
                                If OptDci0.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs4.Fields("UPBRANCH").Value, "##########"), XFont).Width * 15
                                    ExpTableStru.MQUP = Format(Rs4.Fields("UPBRANCH").Value, "##########")
                                Else
                                    If OptDci1.Checked = True Then
                                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPBRANCH").Value, "#######0.0"), XFont).Width * 15
                                        ExpTableStru.MQUP = Format(Rs4.Fields("UPBRANCH").Value, "#######0.0")
                                    Else
                                        If OptDci3.Checked = True Then
                                            Text67.Text = g.MeasureString(Format(Rs4.Fields("UPBRANCH").Value, "#####0.000"), XFont).Width * 15
                                            ExpTableStru.MQUP = Format(Rs4.Fields("UPBRANCH").Value, "#####0.000")
                                        Else
                                            If OptDci4.Checked = True Then
                                                Text67.Text = g.MeasureString(Format(Rs4.Fields("UPBRANCH").Value, "####0.0000"), XFont).Width * 15
                                                ExpTableStru.MQUP = Format(Rs4.Fields("UPBRANCH").Value, "####0.0000")
                                            Else
                                                Text67.Text = g.MeasureString(Format(Rs4.Fields("UPBRANCH").Value, "######0.00"), XFont).Width * 15
                                                ExpTableStru.MQUP = Format(Rs4.Fields("UPBRANCH").Value, "######0.00")
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If OptDci0.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "##########"), XFont).Width * 15
                                    ExpTableStru.MQUP = Format(Rs4.Fields("UPINV").Value, "##########")
                                Else
                                    If OptDci1.Checked = True Then
                                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "#######0.0"), XFont).Width * 15
                                        ExpTableStru.MQUP = Format(Rs4.Fields("UPINV").Value, "#######0.0")
                                    Else
                                        If OptDci3.Checked = True Then
                                            Text67.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "#####0.000"), XFont).Width * 15
                                            ExpTableStru.MQUP = Format(Rs4.Fields("UPINV").Value, "#####0.000")
                                        Else
                                            If OptDci4.Checked = True Then
                                                Text67.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "####0.0000"), XFont).Width * 15
                                                ExpTableStru.MQUP = Format(Rs4.Fields("UPINV").Value, "####0.0000")
                                            Else
                                                Text67.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "######0.00"), XFont).Width * 15
                                                ExpTableStru.MQUP = Format(Rs4.Fields("UPINV").Value, "######0.00")
                                            End If
                                        End If
                                    End If

                                End If
                            End If
                        End If
                    End If
                End If
                ' FldLen7 is compared once after all branches, using whichever Text67 value the
                ' chosen price source set.
                If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)

                'TMT Calculate
                If OptKind1.Checked = True Then
                    ' Under OptKind1 a null UPCBC skips the amount: TAMT does not change and
                    ' Text68 keeps whatever it last held, so that older width is what is compared
                    ' next.
                    If Not IsDBNull(Rs4.Fields("UPCBC").Value) Then
                        ' The line amount is quantity times AmtVal of the printed price, formatted
                        ' with thousands separators for measuring, e.g. 1200 at "3.50" gives
                        ' "4,200.00".
                        Text68.Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * AmtVal(ExpTableStru.MQUP), "#,###,##0.00"), XFont).Width * 15
                        ' TAMT adds each amount rounded to two decimals through Format and CDbl,
                        ' so the total equals the sum of the rounded line amounts.
                        TAMT = TAMT + CDbl(Format(AmtVal(ExpTableStru.MQUP) * Rs4.Fields("PSHQTY").Value, "#######0.00"))
                    End If
                Else
                    ' The OptKind3 and remaining branches compute the amount the same way; the
                    ' kinds differ only in which field filled MQUP above.
                    If OptKind3.Checked = True Then
                        Text68.Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * AmtVal(ExpTableStru.MQUP), "#,###,##0.00"), XFont).Width * 15
                        TAMT = TAMT + CDbl(Format(AmtVal(ExpTableStru.MQUP) * Rs4.Fields("PSHQTY").Value, "#######0.00"))
                    Else
                        Text68.Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * AmtVal(ExpTableStru.MQUP), "#,###,##0.00"), XFont).Width * 15
                        TAMT = TAMT + CDbl(Format(AmtVal(ExpTableStru.MQUP) * Rs4.Fields("PSHQTY").Value, "#######0.00"))
                    End If
                End If
                If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)

                ' MDLR comes from ExpTableStru, not the row, so every row gives the same width.
                Text69.Text = g.MeasureString(ExpTableStru.MDLR, XFont).Width * 15
                If CDbl(Text69.Text) > FldLen9 Then FldLen9 = CDbl(Text69.Text)
                ' Outside ST with OptKind1 checked, ITMREC is renumbered in walk order again,
                ' overwriting the numbers written before the walk.
                If CaseType <> "ST" Then
                    If OptKind1.Checked = True Then
                        Rs4.Fields("ITMREC").Value = PIRECNO
                        Rs4.Update()
                        PIRECNO = PIRECNO + 1
                    End If
                End If

                ' ST and RT rows get a new heading only where PINO changes; the heading goes on
                ' the first row of the new order, reached by MoveNext, and is saved at once.
                If CaseType = "ST" Or CaseType = "RT" Then
                    ExpTableStru.PINO = Rs4.Fields("PINO").Value
                    Rs4.MoveNext()
                    If Rs4.EOF = False Then
                        If (Rs4.Fields("PINO").Value <> ExpTableStru.OPINO) Then
                            ExpTableStru.OPINO = Rs4.Fields("PINO").Value
                            ExpTableStru.PINO = Rs4.Fields("PINO").Value
                            If IsDBNull(Rs4.Fields("BATCH").Value) OrElse Rs4.Fields("BATCH").Value = 0 Then
                                Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & ExpTableStru.OPINO + " <<<<<"
                            Else
                                ' For RT the heading leaves out the batch even when BATCH is set;
                                ' ST puts the batch in brackets right after the order number.
                                If CaseType = "RT" Then
                                    Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & ExpTableStru.OPINO + " <<<<<"
                                Else
                                    Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & ExpTableStru.OPINO + "[" & Rs4.Fields("BATCH").Value & "] <<<<<"
                                End If
                            End If
                            Rs4.Update()
                        End If
                    End If
                Else
                    ' Other case types also remember the batch of the row just measured, so a
                    ' change of batch inside one order can get its own heading.
                    ExpTableStru.PINO = Rs4.Fields("PINO").Value
                    '1/30/09
                    ExpTableStru.OldBatch = Rs4.Fields("BATCH").Value
                    Rs4.MoveNext()
                    If Rs4.EOF = False Then
                        If (Rs4.Fields("PINO").Value <> ExpTableStru.OPINO) Then
                            ExpTableStru.OPINO = Rs4.Fields("PINO").Value
                            ExpTableStru.PINO = Rs4.Fields("PINO").Value
                            ' The heading rules match the first row's: plain for a null or zero
                            ' BATCH, otherwise with PKNO and the batch.
                            If IsDBNull(Rs4.Fields("BATCH").Value) OrElse Rs4.Fields("BATCH").Value = 0 Then
                                Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & ExpTableStru.OPINO + " <<<<<"
                            Else
                                Rs4.Fields("OTL1").Value = ">> ORDER [PEDIDO] NO. " & ExpTableStru.OPINO + " [" & Rs4.Fields("PKNO").Value & "(" & Rs4.Fields("BATCH").Value & ") ] <<"
                            End If
                            Rs4.Update()
                        Else

                            ' Same order: OPINO keeps its value, and a heading with PKNO and the
                            ' new batch is written only when BATCH differs from the previous
                            ' row's.
                            ExpTableStru.OPINO = Rs4.Fields("PINO").Value
                            ExpTableStru.PINO = Rs4.Fields("PINO").Value
                            If (ExpTableStru.OldBatch <> Rs4.Fields("BATCH").Value) Then
                                Rs4.Fields("OTL1").Value = ">> ORDER [PEDIDO] NO. " & ExpTableStru.OPINO + " [" & Rs4.Fields("PKNO").Value & "(" & Rs4.Fields("BATCH").Value & ")] <<"
                                Rs4.Update()
                            End If
                        End If
                    End If
                End If
            End While
            ' Only FldLen9 is doubled here, since multiplication binds before the additions.
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 * 2
            CacalWidth = 11400
            ' The spare width is the 11400 budget less the columns and 18 more, e.g. columns
            ' totalling 11000 leave 382.
            DifLen = (11400 - TtlWidth - 18)
            ' With at least 14 spare, the space is split over 7 gaps, or 6 when a single-number
            ' option is chosen without the RT remark. A spare of 382 over 7 gives EaMLen 54, which
            ' ends the loop; a total of 11300 leaves 82, 82 / 6 gives 13, and the font drops.
            If DifLen >= 14 Then
                If OptNbr21.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False And OptNbr5.Checked = False Then
                    EaMLen = Int(DifLen / 7)
                Else
                    If CaseType = "RT" And OptRmk0.Checked = True Then
                        EaMLen = Int(DifLen / 7)
                    Else
                        EaMLen = Int(DifLen / 6)
                    End If
                End If
                ' A share under 20 lowers the font, and the rows are measured again at that size.
                If EaMLen < 20 Then
                    FONTSZ = FONTSZ - 1
                    ' Resetting DifLen keeps the loop going; a spare of, say, 82 is above 15 and
                    ' would otherwise end the loop with a share below 20.
                    DifLen = 0
                Else
                    EaMLen = EaMLen
                End If
            Else
                ' Under 14 spare the columns do not fit, and DifLen stays below 15, so the loop
                ' repeats at the smaller size.
                FONTSZ = FONTSZ - 1
            End If
        Loop
        ' BTL1WIDTH is measured again here at FONTSZ2 in the bold style. Titles up
        ' to 11000 keep FONTSZ2 at 11.
        If Rs4.RecordCount > 0 Then
            ' The bold font is disposed at End Using; all titles are measured again from the first
            ' row.
            Using TtlFont As New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ2, Drawing.FontStyle.Bold)
                BTL1WIDTH = 0
                Rs4.MoveFirst()
                While Rs4.EOF = False
                    If Not IsDBNull(Rs4.Fields("BTL1").Value) AndAlso Trim(Rs4.Fields("BTL1").Value) <> "" Then
                        BTLLEN = g.MeasureString(Rs4.Fields("BTL1").Value, TtlFont).Width * 15
                        If BTLLEN > BTL1WIDTH Then BTL1WIDTH = BTLLEN
                    End If
                    Rs4.MoveNext()
                End While
            End Using
        End If
        ' A drop starts only above 11000 but stops at 11700 or less, e.g. a bold width of 11500 at
        ' 11 points goes to 10.5 and stays there if the titles then measure 11700 or less.
        If BTL1WIDTH <= 11000 Then
            FONTSZ2 = FONTSZ2
        Else
            If FONTSZ2 > 8 Then
                ' Each try lowers the size by half a point and measures all titles again before
                ' testing.
                FONTSZ2 = FONTSZ2 - 0.5
                BTLOK = 0
                While BTLOK <= 0
                    ' XFont is reused here, so after this branch it holds the bold title font at
                    ' FONTSZ2 instead of the regular font from the sizing loop.
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ2, Drawing.FontStyle.Bold)
                    BTL1WIDTH = 0
                    BTLLEN = 0
                    Rs4.MoveFirst()
                    While Rs4.EOF = False
                        If Not IsDBNull(Rs4.Fields("BTL1").Value) AndAlso Trim(Rs4.Fields("BTL1").Value) <> "" Then
                            BTLLEN = g.MeasureString(Rs4.Fields("BTL1").Value, XFont).Width * 15
                        Else
                            BTLLEN = 0
                        End If

                        If BTLLEN > BTL1WIDTH Then BTL1WIDTH = BTLLEN
                        Rs4.MoveNext()
                    End While
                    If BTL1WIDTH > 11700 Then
                        FONTSZ2 = FONTSZ2 - 0.5
                    Else
                        BTLOK = 1
                    End If
                End While
            Else
                FONTSZ2 = 8
            End If
        End If
    End Sub

End Class
