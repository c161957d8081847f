' Prints the bold column-heading row of a table when TOPRINT is "Y", and otherwise only advances
' the vertical position and the page budget by the same amounts. Each heading is centered over its
' column span (field length plus two EaMLen margins) by measuring it with g in XFont. When a label
' does not fit, the next shorter label is tried, ending with a short label printed flush left at
' the column start. The OptNbr radio buttons choose one or two number-column titles, and
' ExpTableStru.PRTFORM chooses the last column's title. After the row, the method draws a boxed
' band, prints MPTERM in it, and updates CY and PAGEREST, which later printing depends on.
Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form
    
    ''' <summary>
    ''' Depends on the caller having already set CY, PAGEREST, LINH, EaMLen, the FldPnt and FldLen
    ''' column values, the font settings and the measuring surface g.
    ''' </summary>
    Sub ClmTle()
        
        ' Any value other than "Y", including an empty one, takes the Else branch, which prints
        ' nothing but consumes the same page space as a printed heading.
        If TOPRINT = "Y" Then
            Printer.FontSize = FONTSZ
            Printer.FontName = FONTNME
            Printer.FontBold = True
            ' XFont is built from the same name, size and bold style as the printer font so that
            ' widths measured through g match what Print will lay down.
            XFont = New Font(FONTNME, FONTSZ, FontStyle.Bold)
            Xsz = g.MeasureString("REC.", XFont)
            ' Every heading resets CurrentY to CY + 30, so all titles share one baseline whatever
            ' position the previous Print left behind.
            Printer.CurrentY = CY + 30
            ' Centering rule: with FldLen1 = 600, EaMLen = 60 and a measured width of 30 (30 * 15
            ' = 450), the span is 720 >= 450, so X = FldPnt1 + Int((720 - 450) / 2) = FldPnt1 +
            ' 135.
            If (FldLen1 + EaMLen * 2) >= Xsz.Width * 15 Then
                Printer.CurrentX = FldPnt1 + Int((FldLen1 + 2 * EaMLen - Xsz.Width * 15) / 2)
                Printer.Print("REC.")
            Else
                Xsz = g.MeasureString("Rec.", XFont)
                If (FldLen1 + EaMLen * 2) >= Xsz.Width * 15 Then
                    Printer.CurrentX = FldPnt1 + Int((FldLen1 + 2 * EaMLen - Xsz.Width * 15) / 2)
                    Printer.Print("Rec.")
                Else
                    ' The last fallback "#" is not measured; it is printed at the left edge of the
                    ' column.
                    Printer.CurrentX = FldPnt1
                    Printer.Print("#")
                End If
            End If
            '------------------------------
            If OptNbr0.Checked = True Then
                ' Only the first checked option in this chain takes effect. OptNbr0 to OptNbr3 set
                ' a single title and leave the NBRBTLE values untouched.
                NBRATLE1 = "REFERENCE NUMBER"
                NBRATLE2 = "REF. NUMBER"
                NBRATLE3 = "Ref. No."
            ElseIf OptNbr1.Checked = True Then
                NBRATLE1 = "OEM NUMBER"
                NBRATLE2 = "OEM Number"
                NBRATLE3 = "Oem No."
            ElseIf OptNbr2.Checked = True Then
                NBRATLE1 = "OUR NUMBER"
                NBRATLE2 = "Our Number"
                NBRATLE3 = "Our No."
            ElseIf OptNbr3.Checked = True Then
                NBRATLE1 = "MAKER NUMBER"
                NBRATLE2 = "Maker Number"
                NBRATLE3 = "Maker No."
            ElseIf OptNbr10.Checked = True Then
                ' OptNbr10 blanks all three titles, so the number column below prints an empty
                ' heading.
                NBRATLE1 = ""
                NBRATLE2 = ""
                NBRATLE3 = ""
            ElseIf OptNbr4.Checked = True Then
                NBRATLE1 = "REFERENCE NUMBER"
                NBRATLE2 = "REF. NUMBER"
                NBRATLE3 = "Ref. No."
                '-----------------------
                NBRBTLE1 = "OEM NUMBER"
                NBRBTLE2 = "OEM Number"
                NBRBTLE3 = "Oem No."
            ElseIf OptNbr5.Checked = True Then
                NBRATLE1 = "REFERENCE NUMBER"
                NBRATLE2 = "REF. NUMBER"
                NBRATLE3 = "Ref. No."
                '----------------------
                NBRBTLE1 = "OUR NUMBER" : NBRBTLE2 = "Our Number" : NBRBTLE3 = "Our No."
            ElseIf OptNbr6.Checked = True Then
                NBRATLE1 = "REFERENCE NUMBER"
                NBRATLE2 = "REF. NUMBER"
                NBRATLE3 = "Ref. No."
                '-----------------------------
                NBRBTLE1 = "MAKER NUMBER" : NBRBTLE2 = "Maker Number" : NBRBTLE3 = "Maker No."
            ElseIf OptNbr7.Checked = True Then
                NBRATLE1 = "OEM NUMBER"
                NBRATLE2 = "OEM Number"
                NBRATLE3 = "Oem No."
                '----------------------
                NBRBTLE1 = "OUR NUMBER" : NBRBTLE2 = "Our Number" : NBRBTLE3 = "Our No."
            ElseIf OptNbr8.Checked = True Then
                NBRATLE1 = "OEM NUMBER"
                NBRATLE2 = "OEM Number"
                NBRATLE3 = "Oem No."
                '-------------------------
                NBRBTLE1 = "MAKER NUMBER" : NBRBTLE2 = "Maker Number" : NBRBTLE3 = "Maker No."
            ElseIf OptNbr9.Checked = True Then
                NBRATLE1 = "OUR NUMBER"
                NBRATLE2 = "Our Number"
                NBRATLE3 = "Our No."
                '------------------------
                NBRBTLE1 = "MAKER NUMBER" : NBRBTLE2 = "Maker Number" : NBRBTLE3 = "Maker No."
            End If
            ' The A title is tried in three forms, from longest to shortest, against the
            ' FldPnt2/FldLen2 column. The third form is printed flush left without being measured.
            Printer.CurrentY = CY + 30
            Xsz = g.MeasureString(CStr(NBRATLE1), XFont)
            If (FldLen2 + EaMLen * 2) >= Xsz.Width * 15 Then
                Printer.CurrentX = FldPnt2 + Int((FldLen2 + 2 * EaMLen - Xsz.Width * 15) / 2)
                Printer.Print(NBRATLE1)
            Else
                Xsz = g.MeasureString(CStr(NBRATLE2), XFont)
                If (FldLen2 + EaMLen * 2) >= Xsz.Width * 15 Then
                    Printer.CurrentX = FldPnt2 + Int((FldLen2 + 2 * EaMLen - Xsz.Width * 15) / 2)
                    Printer.Print(NBRATLE2)
                Else
                    Printer.CurrentX = FldPnt2
                    Printer.Print(NBRATLE3)
                End If
            End If
            '--------------------------------
            If OptNbr10.Checked = False And OptNbr0.Checked = False And
                    OptNbr1.Checked = False And OptNbr2.Checked = False And
                    OptNbr3.Checked = False Then
                ' The second number column is headed only when none of the single-title options is
                ' checked. NBRBTLE is not reset in this method, so if no option is checked at all,
                ' it prints whatever values an earlier call left.
                Printer.CurrentY = CY + 30
                Xsz = g.MeasureString(CStr(NBRBTLE1), XFont)
                If (FldLen3 + EaMLen * 2) >= Xsz.Width * 15 Then
                    Printer.CurrentX = FldPnt3 + Int((FldLen3 + 2 * EaMLen - Xsz.Width * 15) / 2)
                    Printer.Print(NBRBTLE1)
                Else
                    Xsz = g.MeasureString(CStr(NBRBTLE2), XFont)
                    If (FldLen3 + EaMLen * 2) >= Xsz.Width * 15 Then
                        Printer.CurrentX = FldPnt3 + Int((FldLen3 + 2 * EaMLen - Xsz.Width * 15) / 2)
                        Printer.Print(NBRBTLE2)
                    Else
                        Printer.CurrentX = FldPnt3
                        Printer.Print(NBRBTLE3)
                    End If
                End If
            End If
            '-------------------------
            Printer.CurrentY = CY + 30
            Xsz = g.MeasureString("DESCRIPTION", XFont)
            If (FldLen4 + EaMLen * 2) >= Xsz.Width * 15 Then
                Printer.CurrentX = FldPnt4 + Int((FldLen4 + 2 * EaMLen - Xsz.Width * 15) / 2)
                Printer.Print("DESCRIPTION")
            Else
                Xsz = g.MeasureString("Description", XFont)
                If (FldLen4 + EaMLen * 2) >= Xsz.Width * 15 Then
                    Printer.CurrentX = FldPnt4 + Int((FldLen4 + 2 * EaMLen - Xsz.Width * 15) / 2)
                    Printer.Print("Description")
                Else
                    Printer.CurrentX = FldPnt4
                    ' Both fallbacks print "Description". The only difference is that this one
                    ' sits flush left instead of centered.
                    Printer.Print("Description")
                End If
            End If
            Printer.CurrentY = CY + 30
            Xsz = g.MeasureString("QUANTITY", XFont)
            '----------------------------------------------
            If (FldLen5 + FldLen6 + EaMLen * 2) >= Xsz.Width * 15 Then
                Printer.CurrentX = FldPnt5 + Int((FldLen5 + FldLen6 + 2 * EaMLen - Xsz.Width * 15) / 2)
                Printer.Print("QUANTITY")
            Else
                Xsz = g.MeasureString("Quantity", XFont)
                If (FldLen5 + FldLen6 + EaMLen * 2) >= Xsz.Width * 15 Then
                    Printer.CurrentX = FldPnt5 + Int((FldLen5 + FldLen6 + 2 * EaMLen - Xsz.Width * 15) / 2)
                    Printer.Print("Quantity")
                Else
                    Printer.CurrentX = FldPnt5
                    Printer.Print("QT'Y")
                End If
            End If

            Printer.CurrentY = CY + 30
            Xsz = g.MeasureString("UNIT PRICE", XFont)
            '---------------------------------------------
            If (FldLen7 + FldLen9 + EaMLen * 2) >= Xsz.Width * 15 Then
                Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen9 + 2 * EaMLen - Xsz.Width * 15) / 2)
                Printer.Print("UNIT PRICE")
            Else
                Xsz = g.MeasureString("Unit Price", XFont)
                If (FldLen7 + FldLen9 + EaMLen * 2) >= Xsz.Width * 15 Then
                    Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen9 + 2 * EaMLen - Xsz.Width * 15) / 2)
                    Printer.Print("Unit Price")
                Else
                    Xsz = g.MeasureString("U/PRICE", XFont)
                    If (FldLen7 + FldLen9 + EaMLen * 2) >= Xsz.Width * 15 Then
                        Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen9 + 2 * EaMLen - Xsz.Width * 15) / 2)
                        Printer.Print("U/PRICE")
                    Else
                        Xsz = g.MeasureString("U/Price", XFont)
                        If (FldLen7 + FldLen9 + EaMLen * 2) >= Xsz.Width * 15 Then
                            Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen9 + 2 * EaMLen - Xsz.Width * 15) / 2)
                            Printer.Print("U/Price")
                        Else
                            ' Five labels are tried in turn, shortening each time. The final
                            ' "Price" is printed flush left without a width check.
                            Xsz = g.MeasureString("PRICE", XFont)
                            If (FldLen7 + FldLen9 + EaMLen * 2) >= Xsz.Width * 15 Then
                                Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen9 + 2 * EaMLen - Xsz.Width * 15) / 2)
                                Printer.Print("PRICE")
                            Else
                                Printer.CurrentX = FldPnt6
                                Printer.Print("Price")
                            End If
                        End If
                    End If
                End If
            End If


            ' Only these three PRTFORM values get a total-style last column. Every other form,
            ' including an empty one, gets the carton heading instead.
            If ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "CNPIPRT" Or ExpTableStru.PRTFORM = "PIFBND" Then
                Printer.CurrentY = CY + 30
                Xsz = g.MeasureString("SUB TOTAL", XFont)
                '---------------------------------------------
                If (FldLen8 + FldLen9 + EaMLen * 2) >= Xsz.Width * 15 Then
                    Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + 2 * EaMLen - Xsz.Width * 15) / 2)
                    Printer.Print("SUB TOTAL")
                Else
                    Xsz = g.MeasureString("Sub Total", XFont)
                    If (FldLen8 + FldLen9 + EaMLen * 2) >= Xsz.Width * 15 Then
                        Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + 2 * EaMLen - Xsz.Width * 15) / 2)
                        Printer.Print("Sub Total")
                    Else
                        Xsz = g.MeasureString("S/TOTAL", XFont)
                        If (FldLen8 + FldLen9 + EaMLen * 2) >= Xsz.Width * 15 Then
                            Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + 2 * EaMLen - Xsz.Width * 15) / 2)
                            Printer.Print("S/TOTAL")
                        Else
                            Xsz = g.MeasureString("S/Total", XFont)
                            If (FldLen8 + FldLen9 + EaMLen * 2) >= Xsz.Width * 15 Then
                                Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + 2 * EaMLen - Xsz.Width * 15) / 2)
                                Printer.Print("S/Total")
                            Else
                                Xsz = g.MeasureString("TOTAL", XFont)
                                If (FldLen8 + FldLen9 + EaMLen * 2) >= Xsz.Width * 15 Then
                                    Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + 2 * EaMLen - Xsz.Width * 15) / 2)
                                    Printer.Print("TOTAL")
                                Else
                                    Printer.CurrentX = FldPnt7
                                    Printer.Print("Total")
                                End If

                            End If
                        End If

                    End If
                End If
                ' The heading row uses one line of page budget. CY moves down by LINH + 20; for
                ' example, CY = 1000 with LINH = 240 becomes 1260.
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH + 20
            Else
                ' Carton labels are tried in the same longest-to-shortest order over the FldLen8 +
                ' FldLen9 span starting at FldPnt7.
                Printer.CurrentY = CY + 30
                Xsz = g.MeasureString("CARTON/CFT '", XFont)
                '--------------------------------------------------------
                If (FldLen8 + FldLen9 + EaMLen * 2) >= Xsz.Width * 15 Then
                    Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + 2 * EaMLen - Xsz.Width * 15) / 2)
                    Printer.Print("CARTON/CFT '")
                Else
                    Xsz = g.MeasureString("Carton/cft '", XFont)
                    If (FldLen8 + FldLen9 + EaMLen * 2) >= Xsz.Width * 15 Then
                        Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + 2 * EaMLen - Xsz.Width * 15) / 2)
                        Printer.Print("Carton/Cft '")
                    Else
                        Xsz = g.MeasureString("CTN/CFT '", XFont)
                        If (FldLen8 + FldLen9 + EaMLen * 2) >= Xsz.Width * 15 Then
                            Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + 2 * EaMLen - Xsz.Width * 15) / 2)
                            Printer.Print("CTN/CFT '")
                        Else
                            Xsz = g.MeasureString("Ctn/cft '", XFont)
                            If (FldLen8 + FldLen9 + EaMLen * 2) >= Xsz.Width * 15 Then
                                Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + 2 * EaMLen - Xsz.Width * 15) / 2)
                                Printer.Print("Ctn/Cft '")
                            Else
                                Xsz = g.MeasureString("PKG", XFont)
                                If (FldLen8 + FldLen9 + EaMLen * 2) >= Xsz.Width * 15 Then
                                    Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + 2 * EaMLen - Xsz.Width * 15) / 2)
                                    Printer.Print("PKG")
                                Else
                                    Printer.CurrentX = FldPnt7
                                    ' When even "PKG" does not fit, an empty string is printed,
                                    ' leaving the last column untitled.
                                    Printer.Print("")
                                End If
                            End If
                        End If
                    End If
                End If
                ' This matches the budget and CY advance of the other branch, so both layouts
                ' leave the next row at the same position.
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH + 20
            End If

            ' Uses the already advanced CY. With CY = 1260 and LINH = 240, the side borders run
            ' from 1240 to 1500 at FldPnt1 and FldPnt8, and the next line closes the band along
            ' the bottom at 1500.
            Printer.Line(FldPnt1, CY - 20, FldPnt1, CY + LINH, -1, False, False)
            Printer.Line(FldPnt8, CY - 20, FldPnt8, CY + LINH, -1, False, False)
            Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH, -1, False, False)
            ' MPTERM is printed inside the new band, 10 units below its top and 100 units left of
            ' the price column start.
            Printer.CurrentX = FldPnt6 - 100
            Printer.CurrentY = CY + 10
            Printer.Print(ExpTableStru.MPTERM)
            ' PAGEREST is charged for this second line, but CY is not advanced here, so the caller
            ' must account for the band's height before printing the next row.
            PAGEREST = PAGEREST - LINH
            Exit Sub
        Else
            ' The non-printing path takes off the same two LINH amounts and the single LINH + 20
            ' advance as the printing path, which keeps page breaks the same whether or not output
            ' is produced.
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH + 20
            PAGEREST = PAGEREST - LINH
            Exit Sub
        End If
    End Sub

End Class
