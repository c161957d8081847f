' Prints the heading row of a packing-list table on Printer, and only when TOPRINT is "Y". Every
' column title is placed the same way. The column span is the sum of its FldLen widths plus EaMLen
' on each side, and the title's width from g.MeasureString with XFont is scaled by 15 into those
' units. The first of a list of ever shorter wordings that fits is centred from the column's
' FldPnt start; if none fits, a short fallback text is printed at the column start. The two
' reference-number titles are first chosen from the OptNbr radio buttons into the class fields
' NBRATLE1..3 and NBRBTLE1..3, then laid out like the rest. CY, the FldLen and FldPnt values,
' EaMLen, g and XFont are read but never set here, so they must be prepared before the call, and
' the weight, measurement or remark, and order columns appear only when ExpTableStru.PRTFORM is
' not "ADVFA".
Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes only title text at CY + 30 and leaves CY itself unchanged, so whatever prints the
    ''' rows below must move CY on by itself.
    ''' </summary>
    Public Sub PkClmTle()
        ' Any other value makes the call do nothing at all, including the option-to-title mapping,
        ' so NBRATLE and NBRBTLE keep the values they had before.
        If TOPRINT = "Y" Then
            ' Placement is computed from g and XFont rather than from the printer font set here,
            ' so the centring is only as accurate as the match between the two fonts.
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            ' Each heading resets CurrentY to the same CY + 30, so all titles share one baseline
            ' whatever Print does to the cursor.
            Printer.CurrentY = CY + 30
            ' The package-number column spans five fields. For example, if FldLen1..5 sum to 1000
            ' and EaMLen is 50, the span is 1100; a title measuring 40 scales to 600, which fits.
            If FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + (EaMLen * 2) >= g.MeasureString("Package No.", XFont).Width * 15 Then
                ' Continuing the example, the offset is Int((1100 - 600) / 2) = 250, so the title
                ' starts at FldPnt1 + 250; Int drops the half of an odd gap, so a gap of 501 also
                ' gives 250.
                Printer.CurrentX = FldPnt1 + Int(((FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + (2 * EaMLen)) - g.MeasureString("Package No.", XFont).Width * 15) / 2)
                Printer.Print("Package No.")
            ElseIf FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + (EaMLen * 2) >= g.MeasureString("Pkge No.", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt1 + Int(((FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + (2 * EaMLen)) - g.MeasureString("Pkge No.", XFont).Width * 15) / 2)
                Printer.Print("Pkge No.")
            Else
                ' In the last resort the shortest text goes at the column start with no fit check
                ' and no centring.
                Printer.CurrentX = FldPnt1
                Printer.Print("Pk No.")
            End If

            Printer.CurrentY = CY + 30
            ' The record column is the single field FldLen6 starting at FldPnt2; the three
            ' wordings are tried in order, and the first whose scaled width fits is centred.
            If FldLen6 + (EaMLen * 2) >= g.MeasureString("Odr Rec.", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt2 + Int(((FldLen6 + (2 * EaMLen)) - g.MeasureString("Odr Rec.", XFont).Width * 15) / 2)
                Printer.Print("Odr Rec.")
            ElseIf FldLen6 + (EaMLen * 2) >= g.MeasureString("Rec", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt2 + Int(((FldLen6 + (2 * EaMLen)) - g.MeasureString("Rec", XFont).Width * 15) / 2)
                Printer.Print("Rec")
            ElseIf FldLen6 + (EaMLen * 2) >= g.MeasureString("rec", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt2 + Int(((FldLen6 + (2 * EaMLen)) - g.MeasureString("rec", XFont).Width * 15) / 2)
                Printer.Print("rec")
            Else
                ' This fallback uses a fixed inset of 25 from FldPnt2 instead of centring.
                Printer.CurrentX = FldPnt2 + 25
                Printer.Print("#")
            End If

            ' NBRATLE1..3 hold the long, medium and short titles for the first reference column,
            ' and NBRBTLE1..3 hold them for the second. OptNbr0 to OptNbr5 choose a single column.
            ' OptNbr6 to OptNbr9 pair Nego with OEM, Our, Maker or Customer, OptNbr10 to OptNbr13
            ' pair JALRINEX with the same four, OptNbr14 to OptNbr19 pair two of the non-bank numbers,
            ' and OptNbr20 uses Reference for both.
            If OptNbr0.Checked = True Then
                NBRATLE1 = "NEGO. NUMBER"
                NBRATLE2 = "Nego. NUMBER"
                NBRATLE3 = "Nego. No."
            ElseIf OptNbr1.Checked = True Then
                NBRATLE1 = "JALRINEX NUMBER"
                NBRATLE2 = "JALRINEX NO."
                NBRATLE3 = "jalrinex. No."
            ElseIf OptNbr2.Checked = True Then
                NBRATLE1 = "OEM NUMBER"
                NBRATLE2 = "OEM Number"
                NBRATLE3 = "Oem No."
            ElseIf OptNbr3.Checked = True Then
                NBRATLE1 = "OUR NUMBER"
                NBRATLE2 = "Our Number"
                NBRATLE3 = "Our No."
            ElseIf OptNbr4.Checked = True Then
                NBRATLE1 = "MAKER NUMBER"
                NBRATLE2 = "Maker Number"
                NBRATLE3 = "Maker No."
            ElseIf OptNbr5.Checked = True Then
                NBRATLE1 = "CUSTOMER NUMBER"
                NBRATLE2 = "Customer Number"
                NBRATLE3 = "Customer No."
            ElseIf OptNbr6.Checked = True Or OptNbr10.Checked = True Then
                ' OptNbr2
                NBRBTLE1 = "OEM NUMBER"
                NBRBTLE2 = "OEM Number"
                NBRBTLE3 = "Oem No."
                ' Here the inner test picks the first column, Nego for OptNbr6..9 and JALRINEX for
                ' OptNbr10..13, after the outer branch has already fixed the second column.
                If OptNbr6.Checked = True Then
                    NBRATLE1 = "NEGO. NUMBER"
                    NBRATLE2 = "Nego. NUMBER"
                    NBRATLE3 = "Nego. No."
                Else
                    NBRATLE1 = "JALRINEX NUMBER"
                    NBRATLE2 = "JALRINEX NO."
                    NBRATLE3 = "jalrinex. No."
                End If
            ElseIf OptNbr7.Checked = True Or OptNbr11.Checked = True Then
                ' OptNbr3
                NBRBTLE1 = "OUR NUMBER"
                NBRBTLE2 = "Our Number"
                NBRBTLE3 = "Our No."
                If OptNbr7.Checked = True Then
                    NBRATLE1 = "NEGO. NUMBER"
                    NBRATLE2 = "Nego. NUMBER"
                    NBRATLE3 = "Nego. No."
                Else
                    NBRATLE1 = "JALRINEX NUMBER"
                    NBRATLE2 = "JALRINEX NO."
                    NBRATLE3 = "jalrinex. No."
                End If
            ElseIf OptNbr8.Checked = True Or OptNbr12.Checked = True Then
                'OptNbr4
                NBRBTLE1 = "MAKER NUMBER"
                NBRBTLE2 = "Maker Number"
                NBRBTLE3 = "Maker No."
                If OptNbr8.Checked = True Then
                    NBRATLE1 = "NEGO. NUMBER"
                    NBRATLE2 = "Nego. NUMBER"
                    NBRATLE3 = "Nego. No."
                Else
                    NBRATLE1 = "JALRINEX NUMBER"
                    NBRATLE2 = "JALRINEX NO."
                    NBRATLE3 = "jalrinex. No."
                End If
            ElseIf OptNbr9.Checked = True Or OptNbr13.Checked = True Then
                'OptNbr5
                NBRBTLE1 = "CUSTOMER NUMBER"
                NBRBTLE2 = "Customer Number"
                NBRBTLE3 = "Customer No."
                If OptNbr9.Checked = True Then
                    NBRATLE1 = "NEGO. NUMBER"
                    NBRATLE2 = "Nego. NUMBER"
                    NBRATLE3 = "Nego. No."
                Else
                    NBRATLE1 = "JALRINEX NUMBER"
                    NBRATLE2 = "JALRINEX NO."
                    NBRATLE3 = "jalrinex. No."
                End If
            ElseIf OptNbr14.Checked = True Then
                NBRATLE1 = "OEM NUMBER"
                NBRATLE2 = "OEM Number"
                NBRATLE3 = "Oem No."
                NBRBTLE1 = "OUR NUMBER"
                NBRBTLE2 = "Our Number"
                NBRBTLE3 = "Our No."
            ElseIf OptNbr15.Checked = True Then
                NBRATLE1 = "OEM NUMBER"
                NBRATLE2 = "OEM Number"
                NBRATLE3 = "Oem No."
                NBRBTLE1 = "MAKER NUMBER"
                NBRBTLE2 = "Maker Number"
                NBRBTLE3 = "Maker No."
            ElseIf OptNbr16.Checked = True Then
                NBRATLE1 = "OEM NUMBER"
                NBRATLE2 = "OEM Number"
                NBRATLE3 = "Oem No."
                NBRBTLE1 = "CUSTOMER NUMBER"
                NBRBTLE2 = "Customer Number"
                NBRBTLE3 = "Customer No."
            ElseIf OptNbr17.Checked = True Then
                NBRATLE1 = "OUR NUMBER"
                NBRATLE2 = "Our Number"
                NBRATLE3 = "Our No."
                NBRBTLE1 = "MAKER NUMBER"
                NBRBTLE2 = "Maker Number"
                NBRBTLE3 = "Maker No."
            ElseIf OptNbr18.Checked = True Then
                NBRATLE1 = "OUR NUMBER"
                NBRATLE2 = "Our Number"
                NBRATLE3 = "Our No."
                NBRBTLE1 = "CUSTOMER NUMBER"
                NBRBTLE2 = "Customer Number"
                NBRBTLE3 = "Customer No."
            ElseIf OptNbr19.Checked = True Then
                NBRATLE1 = "MAKER NUMBER"
                NBRATLE2 = "Maker Number"
                NBRATLE3 = "Maker No."
                NBRBTLE1 = "CUSTOMER NUMBER"
                NBRBTLE2 = "Customer Number"
                NBRBTLE3 = "Customer No."
            ElseIf OptNbr20.Checked = True Then
                ' Both columns get identical Reference titles, so the two headings print the same
                ' text.
                NBRATLE1 = "REFERENCE NUMBER"
                NBRATLE2 = "REF. NUMBER"
                NBRATLE3 = "Ref. No."
                NBRBTLE1 = "REFERENCE NUMBER"
                NBRBTLE2 = "REF. NUMBER"
                NBRBTLE3 = "Ref. No."
            Else
                ' When none of OptNbr0 to OptNbr20 is checked, including when OptNbr21 is, only
                ' the first-column titles are blanked, and NBRBTLE1..3 keep whatever an earlier
                ' call left in them.
                NBRATLE1 = ""
                NBRATLE2 = ""
                NBRATLE3 = ""
            End If

            Printer.CurrentY = CY + 30
            ' The first reference column spans FldLen7 from FldPnt3, with the long, medium and
            ' short titles tried in that order.
            If FldLen7 + (EaMLen * 2) >= g.MeasureString(NBRATLE1, XFont).Width * 15 Then
                Printer.CurrentX = FldPnt3 + Int(((FldLen7 + (2 * EaMLen)) - g.MeasureString(NBRATLE1, XFont).Width * 15) / 2)
                Printer.Print(NBRATLE1)
            ElseIf FldLen7 + (EaMLen * 2) >= g.MeasureString(NBRATLE2, XFont).Width * 15 Then
                Printer.CurrentX = FldPnt3 + Int(((FldLen7 + (2 * EaMLen)) - g.MeasureString(NBRATLE2, XFont).Width * 15) / 2)
                Printer.Print(NBRATLE2)
            ElseIf FldLen7 + (EaMLen * 2) >= g.MeasureString(NBRATLE3, XFont).Width * 15 Then
                Printer.CurrentX = FldPnt3 + Int(((FldLen7 + (2 * EaMLen)) - g.MeasureString(NBRATLE3, XFont).Width * 15) / 2)
                Printer.Print(NBRATLE3)
            Else
                ' When even NBRATLE3 does not fit, an empty string is printed at FldPnt3, which
                ' leaves this column without a title.
                Printer.CurrentX = FldPnt3
                Printer.Print("")
            End If
            ' The second reference column, FldLen8 at FldPnt4, gets a title only when OptNbr21 and
            ' OptNbr0..5 are all unchecked, which covers the paired options OptNbr6..20 and the
            ' case where no option is checked; its fallback is the fixed text "NO.".
            If OptNbr21.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False And OptNbr5.Checked = False Then
                Printer.CurrentY = CY + 30
                If FldLen8 + (EaMLen * 2) >= g.MeasureString(NBRBTLE1, XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt4 + Int(((FldLen8 + (2 * EaMLen)) - g.MeasureString(NBRBTLE1, XFont).Width * 15) / 2)
                    Printer.Print(NBRBTLE1)
                ElseIf FldLen8 + (EaMLen * 2) >= g.MeasureString(NBRBTLE2, XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt4 + Int(((FldLen8 + (2 * EaMLen)) - g.MeasureString(NBRBTLE2, XFont).Width * 15) / 2)
                    Printer.Print(NBRBTLE2)
                ElseIf FldLen8 + (EaMLen * 2) >= g.MeasureString(NBRBTLE3, XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt4 + Int(((FldLen8 + (2 * EaMLen)) - g.MeasureString(NBRBTLE3, XFont).Width * 15) / 2)
                    Printer.Print(NBRBTLE3)
                Else
                    Printer.CurrentX = FldPnt4
                    Printer.Print("NO.")
                End If
            End If

            Printer.CurrentY = CY + 30
            ' The description column uses FldLen9 from FldPnt5 and steps from upper case to mixed
            ' case to "Des.".
            If FldLen9 + (EaMLen * 2) >= g.MeasureString("DESCRIPTION", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt5 + Int(((FldLen9 + (2 * EaMLen)) - g.MeasureString("DESCRIPTION", XFont).Width * 15) / 2)
                Printer.Print("DESCRIPTION")
            ElseIf FldLen9 + (EaMLen * 2) >= g.MeasureString("Description", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt5 + Int(((FldLen9 + (2 * EaMLen)) - g.MeasureString("Description", XFont).Width * 15) / 2)
                Printer.Print("Description")
            Else
                Printer.CurrentX = FldPnt5
                Printer.Print("Des.")
            End If

            Printer.CurrentY = CY + 30
            ' The quantity column spans three fields, FldLen10..12, from FldPnt6, and the same
            ' total is used in both the fit test and the offset.
            If (FldLen10 + FldLen11 + FldLen12) + (EaMLen * 2) >= g.MeasureString("QUANTITY", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt6 + Int(((FldLen10 + FldLen11 + FldLen12 + (2 * EaMLen)) - g.MeasureString("QUANTITY", XFont).Width * 15) / 2)
                Printer.Print("QUANTITY")
            ElseIf (FldLen10 + FldLen11 + FldLen12) + (EaMLen * 2) >= g.MeasureString("Quantity", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt6 + Int(((FldLen10 + FldLen11 + FldLen12 + (2 * EaMLen)) - g.MeasureString("Quantity", XFont).Width * 15) / 2)
                Printer.Print("Quantity")
            Else
                Printer.CurrentX = FldPnt6
                Printer.Print("QT'Y")
            End If

            ' Only layouts other than "ADVFA" carry the weight, measurement or remark, and order
            ' columns; for "ADVFA" the row ends after Quantity.
            If ExpTableStru.PRTFORM <> "ADVFA" Then
                Printer.CurrentY = CY + 30
                ' Net weight spans FldLen13 and FldLen14 from FldPnt7 and tries five ever shorter
                ' wordings before the fallback "N.W.".
                If (FldLen13 + FldLen14) + (EaMLen * 2) >= g.MeasureString("N.W./KGS", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt7 + Int(((FldLen13 + FldLen14 + (2 * EaMLen)) - g.MeasureString("N.W./KGS", XFont).Width * 15) / 2)
                    Printer.Print("N.W./KGS")
                ElseIf (FldLen13 + FldLen14) + (EaMLen * 2) >= g.MeasureString("N.W./Kgs", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt7 + Int(((FldLen13 + FldLen14 + (2 * EaMLen)) - g.MeasureString("N.W./Kgs", XFont).Width * 15) / 2)
                    Printer.Print("N.W./Kgs")

                ElseIf (FldLen13 + FldLen14) + (EaMLen * 2) >= g.MeasureString("NW/Kgs", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt7 + Int(((FldLen13 + FldLen14 + (2 * EaMLen)) - g.MeasureString("NW/Kgs", XFont).Width * 15) / 2)
                    Printer.Print("NW/Kgs")
                ElseIf (FldLen13 + FldLen14) + (EaMLen * 2) >= g.MeasureString("Nw/Kgs", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt7 + Int(((FldLen13 + FldLen14 + (2 * EaMLen)) - g.MeasureString("Nw/Kgs", XFont).Width * 15) / 2)
                    Printer.Print("Nw/Kgs")
                ElseIf (FldLen13 + FldLen14) + (EaMLen * 2) >= g.MeasureString("Nw/Kg", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt7 + Int(((FldLen13 + FldLen14 + (2 * EaMLen)) - g.MeasureString("Nw/Kg", XFont).Width * 15) / 2)
                    Printer.Print("Nw/Kg")
                Else
                    Printer.CurrentX = FldPnt7
                    Printer.Print("N.W.")
                End If

                Printer.CurrentY = CY + 30
                ' Gross weight repeats the net-weight steps over FldLen15 and FldLen16 from
                ' FldPnt8, with "G.W." as its fallback.
                If (FldLen15 + FldLen16) + (EaMLen * 2) >= g.MeasureString("G.W./KGS", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt8 + Int(((FldLen15 + FldLen16 + (2 * EaMLen)) - g.MeasureString("G.W./KGS", XFont).Width * 15) / 2)
                    Printer.Print("G.W./KGS")
                ElseIf (FldLen15 + FldLen16) + (EaMLen * 2) >= g.MeasureString("G.W./Kgs", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt8 + Int(((FldLen15 + FldLen16 + (2 * EaMLen)) - g.MeasureString("G.W./Kgs", XFont).Width * 15) / 2)
                    Printer.Print("G.W./Kgs")
                ElseIf (FldLen15 + FldLen16) + (EaMLen * 2) >= g.MeasureString("GW/Kgs", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt8 + Int(((FldLen15 + FldLen16 + (2 * EaMLen)) - g.MeasureString("GW/Kgs", XFont).Width * 15) / 2)
                    Printer.Print("GW/Kgs")
                ElseIf (FldLen15 + FldLen16) + (EaMLen * 2) >= g.MeasureString("Gw/Kgs", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt8 + Int(((FldLen15 + FldLen16 + (2 * EaMLen)) - g.MeasureString("Gw/Kgs", XFont).Width * 15) / 2)
                    Printer.Print("Gw/Kgs")
                ElseIf (FldLen15 + FldLen16) + (EaMLen * 2) >= g.MeasureString("Gw/Kg", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt8 + Int(((FldLen15 + FldLen16 + (2 * EaMLen)) - g.MeasureString("Gw/Kg", XFont).Width * 15) / 2)
                    Printer.Print("Gw/Kg")
                Else
                    Printer.CurrentX = FldPnt8
                    Printer.Print("G.W.")
                End If

                ' One slot, FldLen17 plus FldLen18 from FldPnt9, holds either a remark title or a
                ' measurement title; the remark title needs both ProSinMdl01.CaseType equal to
                ' "RT" and OptRmk0 checked.
                If ProSinMdl01.CaseType = "RT" And OptRmk0.Checked = True Then
                    Printer.CurrentY = CY + 30
                    If (FldLen17 + FldLen18) + (EaMLen * 2) >= g.MeasureString("REMARK", XFont).Width * 15 Then
                        Printer.CurrentX = FldPnt9 + Int(((FldLen17 + FldLen18 + (2 * EaMLen)) - g.MeasureString("REMARK", XFont).Width * 15) / 2)
                        Printer.Print("REMARK")
                    ElseIf (FldLen17 + FldLen18) + (EaMLen * 2) >= g.MeasureString("Remark", XFont).Width * 15 Then
                        Printer.CurrentX = FldPnt9 + Int(((FldLen17 + FldLen18 + (2 * EaMLen)) - g.MeasureString("Remark", XFont).Width * 15) / 2)
                        Printer.Print("Remark")
                    ElseIf (FldLen17 + FldLen18) + (EaMLen * 2) >= g.MeasureString("remark", XFont).Width * 15 Then
                        Printer.CurrentX = FldPnt9 + Int(((FldLen17 + FldLen18 + (2 * EaMLen)) - g.MeasureString("remark", XFont).Width * 15) / 2)
                        Printer.Print("remark")
                    Else
                        Printer.CurrentX = FldPnt9
                        Printer.Print("Rmk")
                    End If
                Else
                    Printer.CurrentY = CY + 30
                    ' Fit and centring are always worked out from the cubic-feet wording, but when
                    ' ExpTableStru.FRTCAC is "2" the cubic-metre wording with the same number of
                    ' characters is printed at that spot instead.
                    If (FldLen17 + FldLen18) + (EaMLen * 2) >= g.MeasureString("MEA/CFT.", XFont).Width * 15 Then
                        Printer.CurrentX = FldPnt9 + Int(((FldLen17 + FldLen18 + (2 * EaMLen)) - g.MeasureString("MEA/CFT.", XFont).Width * 15) / 2)
                        ' This FRTCAC check repeats in every branch, so switching units changes
                        ' only the printed text and never which branch is taken.
                        If ExpTableStru.FRTCAC = "2" Then
                            Printer.Print("MEA/CBM.")
                        Else
                            Printer.Print("MEA/CFT.")
                        End If

                    ElseIf (FldLen17 + FldLen18) + (EaMLen * 2) >= g.MeasureString("Mea/Cft.", XFont).Width * 15 Then
                        Printer.CurrentX = FldPnt9 + Int(((FldLen17 + FldLen18 + (2 * EaMLen)) - g.MeasureString("Mea/Cft.", XFont).Width * 15) / 2)
                        If ExpTableStru.FRTCAC = "2" Then
                            Printer.Print("Mea/Cbm.")
                        Else
                            Printer.Print("Mea/Cft.")
                        End If
                    ElseIf (FldLen17 + FldLen18) + (EaMLen * 2) >= g.MeasureString("Mea/Cft", XFont).Width * 15 Then
                        Printer.CurrentX = FldPnt9 + Int(((FldLen17 + FldLen18 + (2 * EaMLen)) - g.MeasureString("Mea/Cft", XFont).Width * 15) / 2)
                        If ExpTableStru.FRTCAC = "2" Then
                            Printer.Print("Mea/Cbm")
                        Else
                            Printer.Print("Mea/Cft")
                        End If
                    ElseIf (FldLen17 + FldLen18) + (EaMLen * 2) >= g.MeasureString("C.F.T.", XFont).Width * 15 Then
                        Printer.CurrentX = FldPnt9 + Int(((FldLen17 + FldLen18 + (2 * EaMLen)) - g.MeasureString("C.F.T.", XFont).Width * 15) / 2)
                        If ExpTableStru.FRTCAC = "2" Then
                            Printer.Print("C.B.M.")
                        Else
                            Printer.Print("C.F.T.")
                        End If
                    ElseIf (FldLen17 + FldLen18) + (EaMLen * 2) >= g.MeasureString("CFT.", XFont).Width * 15 Then
                        Printer.CurrentX = FldPnt9 + Int(((FldLen17 + FldLen18 + (2 * EaMLen)) - g.MeasureString("CFT.", XFont).Width * 15) / 2)
                        If ExpTableStru.FRTCAC = "2" Then
                            Printer.Print("CBM.")
                        Else
                            Printer.Print("CFT.")
                        End If
                    Else
                        ' When even the shortest measured wording does not fit, lower-case "cbm"
                        ' or "cft" is printed at FldPnt9 without centring.
                        Printer.CurrentX = FldPnt9
                        If ExpTableStru.FRTCAC = "2" Then
                            Printer.Print("cbm")
                        Else
                            Printer.Print("cft")
                        End If
                    End If
                End If

                Printer.CurrentY = CY + 30
                ' The order-number column spans FldLen19 from FldPnt10 and falls back to "Order"
                ' when neither measured wording fits.
                If FldLen19 + (EaMLen * 2) >= g.MeasureString("ORDER NO.", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt10 + Int(((FldLen19 + (2 * EaMLen)) - g.MeasureString("ORDER NO.", XFont).Width * 15) / 2)
                    Printer.Print("ORDER NO.")
                ElseIf FldLen19 + (EaMLen * 2) >= g.MeasureString("Order No.", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt10 + Int(((FldLen19 + (2 * EaMLen)) - g.MeasureString("Order No.", XFont).Width * 15) / 2)
                    Printer.Print("Order No.")
                Else
                    Printer.CurrentX = FldPnt10
                    Printer.Print("Order")
                End If
            End If

        End If
    End Sub
End Class
