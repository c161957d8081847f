' Prints the column-title row of a packing-list report through the Printer object, with every
' heading at the same vertical position, CY + 30. Each column tries a list of captions in order,
' from the longest or upper-case form to the shortest. The first caption whose measured width fits
' the column is centred in it. If none fits, the last caption is printed flush at the column's
' start point. The captions for the two number columns come from the OptNbr radio buttons, and the
' remarks option can override the second one. Shared values must be set before the call: FldPnt*,
' FldLen*, EaMLen, CY, FONTSZ, XFont and g. PAGEREST is reduced afterwards.
Imports System.Data.OleDb
Imports System.IO.File
Imports Microsoft.Office
Imports Microsoft.VisualBasic.FileIO
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form
#Region "PRINT PACKING LIST REPORT 01"

    ''' <summary>
    ''' Draws the headings only when TOPRINT is "Y". The PAGEREST decrement at the end runs either
    ''' way, so a non-printing pass still uses up the same page space as a printed one.
    ''' </summary>
    Public Sub ClmTle() 'Column Title

        If TOPRINT = "Y" Then
            ' Sets the printer font size from FONTSZ and turns bold off for the title row.
            ' Measurement below uses XFont through g, not the printer font.
            Printer.FontSize = FONTSZ
            Printer.FontBold = False

            ' Every column uses the same fit test. The room is the field length plus EaMLen on
            ' each side, and the caption's measured width times 15 must not exceed it. For
            ' example, with FldLen1 = 600, EaMLen = 60 and a measured width of 20, the room is 720
            ' against 300. The first branch is taken and X = FldPnt1 + Int((720 - 300) / 2) =
            ' FldPnt1 + 210. The >= guard keeps the difference from going negative.
            Printer.CurrentY = CY + 30
            If FldLen1 + EaMLen * 2 >= g.MeasureString("REC.", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt1 + Int(((FldLen1 + 2 * EaMLen) - g.MeasureString("REC.", XFont).Width * 15) / 2)
                Printer.Print("REC.")
            ElseIf FldLen1 + EaMLen * 2 >= g.MeasureString("Rec.", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt1 + Int(((FldLen1 + 2 * EaMLen) - g.MeasureString("Rec.", XFont).Width * 15) / 2)
                Printer.Print("Rec.")
            Else
                ' When even "Rec." does not fit, "#" is printed at the column's left edge without
                ' centring, so it may run past a very narrow column.
                Printer.CurrentX = FldPnt1
                Printer.Print("#")
            End If

            ' Fills NBRATLE1/2/3, the long, medium and short captions for the first number column.
            ' OptNbr0 to OptNbr5 are single-number layouts that set only these three. NBRBTLE1/2/3
            ' keep whatever they held before unless the remarks option below replaces them.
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
            ElseIf OptNbr6.Checked = True Or OptNbr10.Checked = True Then 'Type 0
                If OptNbr6.Checked = True Then
                    If ProSinMdl01.CaseType = "RT" And OptRmk0.Checked = True Then
                        NBRATLE1 = "NEGO. NO./OEM NO."
                        NBRATLE2 = "Nego. No./Oem No."
                        NBRATLE3 = "Nego./Oem No."
                    Else
                        NBRATLE1 = "NEGO. NUMBER"
                        NBRATLE2 = "Nego. NUMBER"
                        NBRATLE3 = "Nego. No."
                    End If
                Else
                    NBRATLE1 = "JALRINEX NUMBER"
                    NBRATLE2 = "JALRINEX NO."
                    NBRATLE3 = "jalrinex. No."
                End If

                NBRBTLE1 = "OEM NUMBER"
                NBRBTLE2 = "OEM Number"
                NBRBTLE3 = "Oem No."

            ElseIf OptNbr7.Checked = True Or OptNbr11.Checked = True Then 'Type 1
                If OptNbr7.Checked = True Then
                    NBRATLE1 = "NEGO. NUMBER"
                    NBRATLE2 = "Nego. NUMBER"
                    NBRATLE3 = "Nego. No."
                Else
                    NBRATLE1 = "JALRINEX NUMBER"
                    NBRATLE2 = "JALRINEX NO."
                    NBRATLE3 = "jalrinex. No."
                End If

                NBRBTLE1 = "OUR NUMBER"
                NBRBTLE2 = "Our Number"
                NBRBTLE3 = "Our No."
            ElseIf OptNbr8.Checked = True Or OptNbr12.Checked = True Then 'Type 2
                If OptNbr8.Checked = True Then
                    NBRATLE1 = "NEGO. NUMBER"
                    NBRATLE2 = "Nego. NUMBER"
                    NBRATLE3 = "Nego. No."
                Else
                    NBRATLE1 = "JALRINEX NUMBER"
                    NBRATLE2 = "JALRINEX NO."
                    NBRATLE3 = "jalrinex. No."
                End If

                NBRBTLE1 = "MAKER NUMBER"
                NBRBTLE2 = "Maker Number"
                NBRBTLE3 = "Maker No."
            ElseIf OptNbr9.Checked = True Or OptNbr13.Checked = True Then 'Type 3
                If OptNbr9.Checked = True Then
                    NBRATLE1 = "NEGO. NUMBER"
                    NBRATLE2 = "Nego. NUMBER"
                    NBRATLE3 = "Nego. No."
                Else
                    NBRATLE1 = "JALRINEX NUMBER"
                    NBRATLE2 = "JALRINEX NO."
                    NBRATLE3 = "jalrinex. No."
                End If

                NBRBTLE1 = "CUSTOMER NUMBER"
                NBRBTLE2 = "Customer Number"
                NBRBTLE3 = "Customer No."
            ElseIf OptNbr14.Checked = True Then 'Type 4
                NBRATLE1 = "OEM NUMBER"
                NBRATLE2 = "OEM Number"
                NBRATLE3 = "Oem No."

                NBRBTLE1 = "OUR NUMBER"
                NBRBTLE2 = "Our Number"
                NBRBTLE3 = "Our No."
            ElseIf OptNbr15.Checked = True Then 'Type 5
                NBRATLE1 = "OEM NUMBER"
                NBRATLE2 = "OEM Number"
                NBRATLE3 = "Oem No."

                NBRBTLE1 = "MAKER NUMBER"
                NBRBTLE2 = "Maker Number"
                NBRBTLE3 = "Maker No."
            ElseIf OptNbr16.Checked = True Then 'Type 6
                NBRATLE1 = "OEM NUMBER"
                NBRATLE2 = "OEM Number"
                NBRATLE3 = "Oem No."

                NBRBTLE1 = "CUSTOMER NUMBER"
                NBRBTLE2 = "Customer Number"
                NBRBTLE3 = "Customer No."
            ElseIf OptNbr17.Checked = True Then 'Type 7
                NBRATLE1 = "OUR NUMBER"
                NBRATLE2 = "Our Number"
                NBRATLE3 = "Our No."

                NBRBTLE1 = "MAKER NUMBER"
                NBRBTLE2 = "Maker Number"
                NBRBTLE3 = "Maker No."
            ElseIf OptNbr18.Checked = True Then 'Type 8
                NBRATLE1 = "OUR NUMBER"
                NBRATLE2 = "Our Number"
                NBRATLE3 = "Our No."

                NBRBTLE1 = "CUSTOMER NUMBER"
                NBRBTLE2 = "Customer Number"
                NBRBTLE3 = "Customer No."
            ElseIf OptNbr19.Checked = True Then 'Type 9
                NBRATLE1 = "MAKER NUMBER"
                NBRATLE2 = "Maker Number"
                NBRATLE3 = "Maker No."

                NBRBTLE1 = "CUSTOMER NUMBER"
                NBRBTLE2 = "Customer Number"
                NBRBTLE3 = "Customer No."

            ElseIf OptNbr20.Checked = True Then 'Type 10
                NBRATLE1 = "REFERENCE NUMBER"
                NBRATLE2 = "REF. NUMBER"
                NBRATLE3 = "Ref. No."

                NBRBTLE1 = "REFERENCE NUMBER"
                NBRBTLE2 = "REF. NUMBER"
                NBRBTLE3 = "Ref. No."
            Else
                ' Reached when no option from OptNbr0 to OptNbr20 is checked, including when
                ' OptNbr21 is checked. The first column caption is blanked, and the second keeps
                ' its previous value unless remarks replaces it.
                NBRATLE1 = ""
                NBRATLE2 = ""
                NBRATLE3 = ""
            End If

            If TOPRINT = "Y" Then
                ' With remarks checked, the second-column caption becomes "Remarks" whatever
                ' number option is chosen. This overrides the pair captions set above.
                If OptRmk0.Checked = True Then
                    NBRBTLE1 = "REMARKS"
                    NBRBTLE2 = "Remarks"
                    NBRBTLE3 = "Remarks"
                End If
            End If

            Printer.CurrentY = CY + 30
            If FldLen2 + EaMLen * 2 >= g.MeasureString(NBRATLE1, XFont).Width * 15 Then
                Printer.CurrentX = FldPnt2 + Int(((FldLen2 + 2 * EaMLen) - g.MeasureString(NBRATLE1, XFont).Width * 15) / 2)
                Printer.Print(NBRATLE1)
            ElseIf FldLen2 + EaMLen * 2 >= g.MeasureString(NBRATLE2, XFont).Width * 15 Then
                Printer.CurrentX = FldPnt2 + Int(((FldLen2 + 2 * EaMLen) - g.MeasureString(NBRATLE2, XFont).Width * 15) / 2)
                Printer.Print(NBRATLE2)
            Else
                Printer.CurrentX = FldPnt2
                Printer.Print(NBRATLE3)
            End If

            ' Column 3 gets its heading whenever none of OptNbr21 or OptNbr0 to OptNbr5 is
            ' checked, so every paired layout prints it. That heading may be "Remarks" if the
            ' override applied.
            If OptNbr21.Checked = False And _
                OptNbr0.Checked = False And _
                OptNbr1.Checked = False And _
                OptNbr2.Checked = False And _
                OptNbr3.Checked = False And _
                OptNbr4.Checked = False And _
                OptNbr5.Checked = False Then

                Printer.CurrentY = CY + 30
                If FldLen3 + EaMLen * 2 >= g.MeasureString(NBRBTLE1, XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt3 + Int(((FldLen3 + 2 * EaMLen) - g.MeasureString(NBRBTLE1, XFont).Width * 15) / 2)
                    Printer.Print(NBRBTLE1)
                ElseIf FldLen3 + EaMLen * 2 >= g.MeasureString(NBRBTLE2, XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt3 + Int(((FldLen3 + 2 * EaMLen) - g.MeasureString(NBRBTLE2, XFont).Width * 15) / 2)
                    Printer.Print(NBRBTLE2)
                Else
                    Printer.CurrentX = FldPnt3
                    Printer.Print(NBRBTLE3)
                End If 'Fld 3
            Else
                ' In a single-number layout, column 3 is headed only when the case type is "RT"
                ' and remarks is checked. In that case the caption is always "Remarks", set just
                ' above.
                If ProSinMdl01.CaseType = "RT" And OptRmk0.Checked = True Then
                    Printer.CurrentY = CY + 30
                    If FldLen3 + EaMLen * 2 >= g.MeasureString(NBRBTLE1, XFont).Width * 15 Then
                        Printer.CurrentX = FldPnt3 + Int(((FldLen3 + 2 * EaMLen) - g.MeasureString(NBRBTLE1, XFont).Width * 15) / 2)
                        Printer.Print(NBRBTLE1)
                    ElseIf FldLen3 + EaMLen * 2 >= g.MeasureString(NBRBTLE2, XFont).Width * 15 Then
                        Printer.CurrentX = FldPnt3 + Int(((FldLen3 + 2 * EaMLen) - g.MeasureString(NBRBTLE2, XFont).Width * 15) / 2)
                        Printer.Print(NBRBTLE2)
                    Else
                        Printer.CurrentX = FldPnt3
                        Printer.Print(NBRBTLE3)
                    End If 'Fld 3
                End If
            End If

            Printer.CurrentY = CY + 30
            ' Description has only two captions. The final fallback prints the same mixed-case
            ' word left-aligned rather than a shorter one.
            If FldLen4 + EaMLen * 2 >= g.MeasureString("DESCRIPTION", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt4 + Int(((FldLen4 + 2 * EaMLen) - g.MeasureString("DESCRIPTION", XFont).Width * 15) / 2)
                Printer.Print("DESCRIPTION")
            ElseIf FldLen4 + EaMLen * 2 >= g.MeasureString("Description", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt4 + Int(((FldLen4 + 2 * EaMLen) - g.MeasureString("Description", XFont).Width * 15) / 2)
                Printer.Print("Description")
            Else
                Printer.CurrentX = FldPnt4
                Printer.Print("Description")
            End If 'Fld 4

            Printer.CurrentY = CY + 30
            ' The quantity heading spans fields 5 and 6 together, measured from FldPnt5, so its
            ' room is FldLen5 + FldLen6 + 2 * EaMLen. "QT'Y" is the left-aligned fallback.
            If FldLen5 + FldLen6 + EaMLen * 2 >= g.MeasureString("QUANTITY", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt5 + Int(((FldLen5 + FldLen6 + 2 * EaMLen) - g.MeasureString("QUANTITY", XFont).Width * 15) / 2)
                Printer.Print("QUANTITY")
            ElseIf FldLen5 + FldLen6 + EaMLen * 2 >= g.MeasureString("Quantity", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt5 + Int(((FldLen5 + FldLen6 + 2 * EaMLen) - g.MeasureString("Quantity", XFont).Width * 15) / 2)
                Printer.Print("Quantity")
            Else
                Printer.CurrentX = FldPnt5
                Printer.Print("QT'Y")
            End If

            Printer.CurrentY = CY + 30
            ' The price heading is measured over FldLen7 + FldLen9 but positioned from FldPnt6.
            ' Six captions are tried from "UNIT PRICE" down to "Price". For example, if "UNIT
            ' PRICE" and "Unit Price" are both too wide but "U/PRICE" fits, the third branch
            ' centres "U/PRICE".
            If FldLen7 + FldLen9 + EaMLen * 2 >= g.MeasureString("UNIT PRICE", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt6 + Int(((FldLen7 + FldLen9 + 2 * EaMLen) - g.MeasureString("UNIT PRICE", XFont).Width * 15) / 2)
                Printer.Print("UNIT PRICE")
            ElseIf FldLen7 + FldLen9 + EaMLen * 2 >= g.MeasureString("Unit Price", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt6 + Int(((FldLen7 + FldLen9 + 2 * EaMLen) - g.MeasureString("Unit Price", XFont).Width * 15) / 2)
                Printer.Print("Unit Price")
            ElseIf FldLen7 + FldLen9 + EaMLen * 2 >= g.MeasureString("U/PRICE", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt6 + Int(((FldLen7 + FldLen9 + 2 * EaMLen) - g.MeasureString("U/PRICE", XFont).Width * 15) / 2)
                Printer.Print("U/PRICE")
            ElseIf FldLen7 + FldLen9 + EaMLen * 2 >= g.MeasureString("U/Price", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt6 + Int(((FldLen7 + FldLen9 + 2 * EaMLen) - g.MeasureString("U/Price", XFont).Width * 15) / 2)
                Printer.Print("U/Price")
            ElseIf FldLen7 + FldLen9 + EaMLen * 2 >= g.MeasureString("PRICE", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt6 + Int(((FldLen7 + FldLen9 + 2 * EaMLen) - g.MeasureString("PRICE", XFont).Width * 15) / 2)
                Printer.Print("PRICE")
            Else
                Printer.CurrentX = FldPnt6
                Printer.Print("Price")
            End If 'Fld 6 'F

            Printer.CurrentY = CY + 30
            ' The total heading is measured over FldLen8 + FldLen9 and positioned from FldPnt7,
            ' with the same shortening order as the price heading. FldLen9 is added to the room of
            ' both price and total headings.
            If FldLen8 + FldLen9 + EaMLen * 2 >= g.MeasureString("SUB TOTAL", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt7 + Int(((FldLen8 + FldLen9 + 2 * EaMLen) - g.MeasureString("SUB TOTAL", XFont).Width * 15) / 2)
                Printer.Print("SUB TOTAL")
            ElseIf FldLen8 + FldLen9 + EaMLen * 2 >= g.MeasureString("Sub Total", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt7 + Int(((FldLen8 + FldLen9 + 2 * EaMLen) - g.MeasureString("Sub Total", XFont).Width * 15) / 2)
                Printer.Print("Sub Total")
            ElseIf FldLen8 + FldLen9 + EaMLen * 2 >= g.MeasureString("S/TOTAL", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt7 + Int(((FldLen8 + FldLen9 + 2 * EaMLen) - g.MeasureString("S/TOTAL", XFont).Width * 15) / 2)
                Printer.Print("S/TOTAL")
            ElseIf FldLen8 + FldLen9 + EaMLen * 2 >= g.MeasureString("S/Total", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt7 + Int(((FldLen8 + FldLen9 + 2 * EaMLen) - g.MeasureString("S/Total", XFont).Width * 15) / 2)
                Printer.Print("S/Total")
            ElseIf FldLen8 + FldLen9 + EaMLen * 2 >= g.MeasureString("TOTAL", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt7 + Int(((FldLen8 + FldLen9 + 2 * EaMLen) - g.MeasureString("TOTAL", XFont).Width * 15) / 2)
                Printer.Print("TOTAL")
            Else
                Printer.CurrentX = FldPnt7
                Printer.Print("Total")
            End If 'Fld 7 'G
        End If

        ' Reduces the remaining page space by one line height, LINH, for the title row. This sits
        ' outside the TOPRINT test, so it also happens when nothing was drawn.
        PAGEREST -= LINH

    End Sub


#End Region

End Class
