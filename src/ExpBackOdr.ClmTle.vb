' Prints one row of column headings for a tabular printout on the shared Printer object. When
' OptKind1 is checked the headings are Chinese with English fallbacks; when OptKind0 is checked
' they are English. For each column, candidate labels are tried from longest to shortest. The
' first one whose measured width fits the column span is centred in that span, and otherwise a
' last short label is printed at the column's left edge. The labels for the part-number columns
' come from the OptNbr radio buttons and are stored in the NBRATLE and NBRBTLE fields. The method
' relies on CY, the FldPnt and FldLen fields, EaMLen, g, LINH, PAGEREST and ExpTableStru.PRTFORM
' being set beforehand, and it takes one line off PAGEREST.
Imports System.Drawing.Printing

Partial Public Class ExpBackOdr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the OptKind1 and OptKind0 blocks print anything. If neither is checked, nothing is
    ''' printed and PAGEREST is left unchanged.
    ''' </summary>
    Public Sub ClmTle()
        If OptKind1.Checked = True Then
            ' XFont is created with the same face and size as the Printer font so that the widths
            ' measured through g match the printed glyphs. If one of them changes without the
            ' other, every centring calculation below drifts.
            XFont = New System.Drawing.Font("標楷體", 11)
            Printer.FontName = "標楷體"
            Printer.FontSize = 11
            Printer.FontBold = False
            ' Printer.Print moves CurrentY down after each call, so every heading first resets
            ' CurrentY to CY + 30 to keep all headings on the same row.
            Printer.CurrentY = CY + 30
            ' A column's usable span is its field width plus EaMLen on each side. The label width
            ' from MeasureString is multiplied by 15 before it is compared with that span. For
            ' example, FldLen1 = 600 and EaMLen = 60 give a span of 720, and a label measuring 30
            ' becomes 450, so it fits.
            If FldLen1 + EaMLen * 2 >= g.MeasureString("序號", XFont).Width * 15 Then
                ' Centring offset is half the spare space, floored by Int. With a span of 720 and
                ' a scaled width of 451.5, (720 - 451.5) / 2 = 134.25, so the text starts at
                ' FldPnt1 + 134.
                Printer.CurrentX = FldPnt1 + Int((FldLen1 + 2 * EaMLen - g.MeasureString("序號", XFont).Width * 15) / 2)
                Printer.Print("序號")
            Else
                If FldLen1 + EaMLen * 2 >= g.MeasureString("Rec.", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt1 + Int((FldLen1 + 2 * EaMLen - g.MeasureString("Rec.", XFont).Width * 15) / 2)
                    Printer.Print("Rec.")
                Else
                    ' Last resort for a very narrow column: a one-character marker placed at the
                    ' left edge with no fit check.
                    Printer.CurrentX = FldPnt1
                    Printer.Print("#")
                End If
            End If
            ' Chooses three heading variants for the first number column, from long to short,
            ' according to the checked OptNbr button. Options 5 to 9 also fill NBRBTLE1–3 for a
            ' second number column. If no listed button is checked, the fields keep whatever
            ' values they held before.
            If OptNbr0.Checked = True Then
                NBRATLE1 = "原廠編號"
                NBRATLE2 = "REF. NUMBER"
                NBRATLE3 = "Ref. No."
            Else
                If OptNbr1.Checked = True Then
                    NBRATLE1 = "公司編號"
                    NBRATLE2 = "OOR Number"
                    NBRATLE3 = "Our No."
                Else
                    If OptNbr2.Checked = True Then
                        NBRATLE1 = "工廠編號"
                        NBRATLE2 = "Maker Number"
                        NBRATLE3 = "Fa No."
                    Else
                        ' OptNbr3 and OptNbr10 blank all three variants. The empty label measures
                        ' zero width, so the first fit test passes and nothing visible is printed.
                        If OptNbr3.Checked = True Then
                            NBRATLE1 = ""
                            NBRATLE2 = ""
                            NBRATLE3 = ""
                        Else
                            If OptNbr10.Checked = True Then
                                NBRATLE1 = ""
                                NBRATLE2 = ""
                                NBRATLE3 = ""
                            Else
                                If OptNbr4.Checked = True Then
                                    NBRATLE1 = "客戶編號"
                                    NBRATLE2 = "Cstm NUMBER"
                                    NBRATLE3 = "P/I No."
                                Else
                                    ' OptNbr5 to OptNbr8 each pair two number columns, so both the
                                    ' NBRATLE and NBRBTLE sets are assigned.
                                    If OptNbr5.Checked = True Then
                                        NBRATLE1 = "原廠編號"
                                        NBRATLE2 = "OEM NUMBER"
                                        NBRATLE3 = "oem No."
                                        NBRBTLE1 = "公司編號"
                                        NBRBTLE2 = "Our Number"
                                        NBRBTLE3 = "Our No."
                                    Else
                                        If OptNbr6.Checked = True Then
                                            NBRATLE1 = "原廠編號"
                                            NBRATLE2 = "REF. NUMBER"
                                            NBRATLE3 = "Ref. No."
                                            NBRBTLE1 = "工廠編號"
                                            NBRBTLE2 = "Maker Number"
                                            NBRBTLE3 = "Maker No."
                                        Else
                                            If OptNbr7.Checked = True Then
                                                NBRATLE1 = ""
                                                NBRATLE2 = ""
                                                NBRATLE3 = ""
                                                NBRBTLE1 = ""
                                                NBRBTLE2 = ""
                                                NBRBTLE3 = ""
                                            Else
                                                If OptNbr8.Checked = True Then
                                                    NBRATLE1 = "原廠編號"
                                                    NBRATLE2 = "OEM Number"
                                                    NBRATLE3 = "Oem No."
                                                    NBRBTLE1 = "客戶編號"
                                                    NBRBTLE2 = "Cstm Number"
                                                    NBRBTLE3 = "P/I No."
                                                Else
                                                    ' OptNbr9 gives only a long label for each column.
                                                    ' If that label does not fit, the empty second
                                                    ' variant is chosen and the heading stays blank.
                                                    If OptNbr9.Checked = True Then
                                                        NBRATLE1 = "客戶編號"
                                                        NBRATLE2 = ""
                                                        NBRATLE3 = ""
                                                        NBRBTLE1 = "工廠編號"
                                                        NBRBTLE2 = ""
                                                        NBRBTLE3 = ""
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If

                    End If
                End If
            End If
            Printer.CurrentY = CY + 30
            ' First number column uses the same three-step choice: long label centred, else medium
            ' label centred, else short label at FldPnt2.
            If FldLen2 + EaMLen * 2 >= g.MeasureString(NBRATLE1, XFont).Width * 15 Then
                Printer.CurrentX = FldPnt2 + Int((FldLen2 + 2 * EaMLen - g.MeasureString(NBRATLE1, XFont).Width * 15) / 2)
                Printer.Print(NBRATLE1)
            Else
                If FldLen2 + EaMLen * 2 >= g.MeasureString(NBRATLE2, XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt2 + Int((FldLen2 + 2 * EaMLen - g.MeasureString(NBRATLE2, XFont).Width * 15) / 2)
                    Printer.Print(NBRATLE2)
                Else
                    Printer.CurrentX = FldPnt2
                    ' The short variant is printed without a width check, so it can overrun a
                    ' narrow column.
                    Printer.Print(NBRATLE3)
                End If
            End If
            ' The empty Then branch means the second number column is printed only when none of
            ' these six options is checked, which in practice means OptNbr5 to OptNbr9. With the
            ' single-column options, NBRBTLE values from an earlier call are never printed.
            If OptNbr10.Checked = True Or OptNbr0.Checked = True Or OptNbr1.Checked = True Or OptNbr2.Checked = True Or OptNbr3.Checked = True Or OptNbr4.Checked = True Then
            Else
                Printer.CurrentY = CY + 30
                ' Second number column is laid out like the first, using FldPnt3 and FldLen3.
                If FldLen3 + EaMLen * 2 >= g.MeasureString(NBRBTLE1, XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt3 + Int((FldLen3 + 2 * EaMLen - g.MeasureString(NBRBTLE1, XFont).Width * 15) / 2)
                    Printer.Print(NBRBTLE1)
                Else
                    If FldLen3 + EaMLen * 2 >= g.MeasureString(NBRBTLE2, XFont).Width * 15 Then
                        Printer.CurrentX = FldPnt3 + Int((FldLen3 + 2 * EaMLen - g.MeasureString(NBRBTLE2, XFont).Width * 15) / 2)
                        Printer.Print(NBRBTLE2)
                    Else
                        Printer.CurrentX = FldPnt3
                        Printer.Print(NBRBTLE3)
                    End If
                End If
            End If
            Printer.CurrentY = CY + 30
            ' Description heading: the Chinese label if it fits, else the English word centred. If
            ' neither fits, the English word is printed flush left at FldPnt4.
            If FldLen4 + EaMLen * 2 >= g.MeasureString("產品說明", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt4 + Int((FldLen4 + 2 * EaMLen - g.MeasureString("產品說明", XFont).Width * 15) / 2)
                Printer.Print("產品說明")
            Else
                If FldLen4 + EaMLen * 2 >= g.MeasureString("Description", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt4 + Int((FldLen4 + 2 * EaMLen - g.MeasureString("Description", XFont).Width * 15) / 2)
                    Printer.Print("Description")
                Else
                    Printer.CurrentX = FldPnt4
                    Printer.Print("Description")
                End If
            End If

            Printer.CurrentY = CY + 30
            ' The quantity heading spans two fields, FldLen5 + FldLen6, starting at FldPnt5.
            ' Spaced Chinese variants are tried first so that the heading fills a wide column,
            ' then tighter spacing, then the unspaced form at the left edge.
            If FldLen5 + FldLen6 + EaMLen * 2 >= g.MeasureString("數    量", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt5 + Int((FldLen5 + FldLen6 + 2 * EaMLen - g.MeasureString("數    量", XFont).Width * 15) / 2)
                Printer.Print("數    量")
            Else
                If FldLen5 + FldLen6 + EaMLen * 2 >= g.MeasureString("數  量", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt5 + Int((FldLen5 + FldLen6 + 2 * EaMLen - g.MeasureString("數  量", XFont).Width * 15) / 2)
                    Printer.Print("數  量")
                Else
                    Printer.CurrentX = FldPnt5
                    Printer.Print("數量")
                End If
            End If

            Printer.CurrentY = CY + 30
            ' The price heading spans FldLen7 + FldLen9 from FldPnt6. It tries wide-spaced,
            ' narrow-spaced and unspaced Chinese, then two English forms, before falling back to a
            ' left-aligned English word.
            If FldLen7 + FldLen9 + EaMLen * 2 >= g.MeasureString("單    價", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen9 + 2 * EaMLen - g.MeasureString("單    價", XFont).Width * 15) / 2)
                Printer.Print("單    價")
            Else
                If FldLen7 + FldLen9 + EaMLen * 2 >= g.MeasureString("單  價", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen9 + 2 * EaMLen - g.MeasureString("單  價", XFont).Width * 15) / 2)
                    Printer.Print("單  價")
                Else
                    If FldLen7 + FldLen9 + EaMLen * 2 >= g.MeasureString("單價", XFont).Width * 15 Then
                        Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen9 + 2 * EaMLen - g.MeasureString("單價", XFont).Width * 15) / 2)
                        Printer.Print("單價")
                    Else
                        If FldLen7 + FldLen9 + EaMLen * 2 >= g.MeasureString("U/Price", XFont).Width * 15 Then
                            Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen9 + 2 * EaMLen - g.MeasureString("U/Price", XFont).Width * 15) / 2)
                            Printer.Print("U/Price")
                        Else
                            If FldLen7 + FldLen9 + EaMLen * 2 >= g.MeasureString("PRICE", XFont).Width * 15 Then
                                Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen9 + 2 * EaMLen - g.MeasureString("PRICE", XFont).Width * 15) / 2)
                                Printer.Print("PRICE")
                            Else
                                Printer.CurrentX = FldPnt6
                                Printer.Print("Price")
                            End If
                        End If
                    End If
                End If
            End If
                ' The last column's heading depends on the print form. "ODPRNT" gets the Chinese
                ' factory-code heading; any other PRTFORM value gets the carton/volume heading.
                ' Both span FldLen8 + FldLen9 from FldPnt7.
                If ExpTableStru.PRTFORM = "ODPRNT" Then
                    Printer.CurrentY = CY + 30
                    If FldLen8 + FldLen9 + EaMLen * 2 >= g.MeasureString("工廠代碼", XFont).Width * 15 Then
                        Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + 2 * EaMLen - g.MeasureString("工廠代碼", XFont).Width * 15) / 2)
                        Printer.Print("工廠代碼")
                    Else
                        If FldLen8 + FldLen9 + EaMLen * 2 >= g.MeasureString("工 廠", XFont).Width * 15 Then
                            Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + 2 * EaMLen - g.MeasureString("工 廠", XFont).Width * 15) / 2)
                            Printer.Print("工 廠")
                        Else
                            ' Unlike the other final fallbacks, this short label is still centred
                            ' without a fit check. When it is wider than the span, the negative
                            ' offset places it left of FldPnt7.
                            Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + 2 * EaMLen - g.MeasureString("工廠", XFont).Width * 15) / 2)
                            Printer.Print("工廠")
                        End If
                    End If
                    ' One heading line has been used, so the remaining page space is reduced by
                    ' the line height. Both PRTFORM branches do this exactly once.
                    PAGEREST -= LINH
                Else
                    Printer.CurrentY = CY + 30
                    ' Five carton/volume variants are tried from longest to shortest; the final
                    ' one goes at FldPnt7 without a check.
                    If FldLen8 + FldLen9 + EaMLen * 2 >= g.MeasureString("CARTON/CFT '", XFont).Width * 15 Then
                        Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + 2 * EaMLen - g.MeasureString("CARTON/CFT '", XFont).Width * 15) / 2)
                        Printer.Print("CARTON/CFT '")
                    Else
                        If FldLen8 + FldLen9 + EaMLen * 2 >= g.MeasureString("Carton/Cft '", XFont).Width * 15 Then
                            Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + 2 * EaMLen - g.MeasureString("Carton/Cft '", XFont).Width * 15) / 2)
                            Printer.Print("Carton/Cft '")
                        Else
                            If FldLen8 + FldLen9 + EaMLen * 2 >= g.MeasureString("CTN/CFT '", XFont).Width * 15 Then
                                Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + 2 * EaMLen - g.MeasureString("CTN/CFT '", XFont).Width * 15) / 2)
                                Printer.Print("CTN/CFT '")
                            Else
                                If FldLen8 + FldLen9 + EaMLen * 2 >= g.MeasureString("Ctn/Cft '", XFont).Width * 15 Then
                                    Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + 2 * EaMLen - g.MeasureString("Ctn/Cft '", XFont).Width * 15) / 2)
                                    Printer.Print("Ctn/Cft '")
                                Else

                                    If FldLen8 + FldLen9 + EaMLen * 2 >= g.MeasureString("PK'G", XFont).Width * 15 Then
                                        Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + 2 * EaMLen - g.MeasureString("PK'G", XFont).Width * 15) / 2)
                                        Printer.Print("PK'G")
                                    Else
                                        Printer.CurrentX = FldPnt7
                                        Printer.Print("Pk'g")
                                    End If
                                End If
                            End If
                        End If
                    End If


                    ' Same one-line deduction as the ODPRNT branch, keeping PAGEREST consistent
                    ' whichever heading was printed.
                    PAGEREST -= LINH
                End If


        End If

        ' English layout: the same column positions and fit rules as the Chinese block, with a
        ' Latin font for both XFont and the Printer.
        If OptKind0.Checked = True Then
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = 11
            Printer.FontBold = False
            Printer.CurrentY = CY + 30
            ' The upper-case form is tried first, then mixed case, then the one-character marker
            ' at FldPnt1.
            If FldLen1 + EaMLen * 2 >= g.MeasureString("REC.", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt1 + Int((FldLen1 + 2 * EaMLen - g.MeasureString("REC.", XFont).Width * 15) / 2)
                Printer.Print("REC.")
            Else
                If FldLen1 + EaMLen * 2 >= g.MeasureString("Rec.", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt1 + Int((FldLen1 + 2 * EaMLen - g.MeasureString("Rec.", XFont).Width * 15) / 2)
                    Printer.Print("Rec.")
                Else
                    Printer.CurrentX = FldPnt1
                    Printer.Print("#")
                End If
            End If
            ' The OptNbr mapping matches the Chinese block option for option; only the first,
            ' longest label of each set is replaced with an English upper-case form.
            If OptNbr0.Checked = True Then
                NBRATLE1 = "OEM NO."
                NBRATLE2 = "REF. NUMBER"
                NBRATLE3 = "Ref. No."
            Else
                If OptNbr1.Checked = True Then
                    NBRATLE1 = "OUR NO."
                    NBRATLE2 = "OOR Number"
                    NBRATLE3 = "Our No."
                Else
                    If OptNbr2.Checked = True Then
                        NBRATLE1 = "MAKER NO."
                        NBRATLE2 = "Maker Number"
                        NBRATLE3 = "Fa No."
                    Else
                        If OptNbr3.Checked = True Then
                            NBRATLE1 = ""
                            NBRATLE2 = ""
                            NBRATLE3 = ""
                        Else
                            If OptNbr10.Checked = True Then
                                NBRATLE1 = ""
                                NBRATLE2 = ""
                                NBRATLE3 = ""
                            Else
                                If OptNbr4.Checked = True Then
                                    NBRATLE1 = "CUSTOM NO."
                                    NBRATLE2 = "Cstm NUMBER"
                                    NBRATLE3 = "P/I No."
                                Else
                                    If OptNbr5.Checked = True Then
                                        NBRATLE1 = "OEM NO."
                                        NBRATLE2 = "OEM NUMBER"
                                        NBRATLE3 = "oem No."
                                        NBRBTLE1 = "OUR NO."
                                        NBRBTLE2 = "Our Number"
                                        NBRBTLE3 = "Our No."
                                    Else
                                        If OptNbr6.Checked = True Then
                                            NBRATLE1 = "OEM NO."
                                            NBRATLE2 = "REF. NUMBER"
                                            NBRATLE3 = "Ref. No."
                                            NBRBTLE1 = "MAKER NO."
                                            NBRBTLE2 = "Maker Number"
                                            NBRBTLE3 = "Maker No."
                                        Else
                                            If OptNbr7.Checked = True Then
                                                NBRATLE1 = ""
                                                NBRATLE2 = ""
                                                NBRATLE3 = ""
                                                NBRBTLE1 = ""
                                                NBRBTLE2 = ""
                                                NBRBTLE3 = ""
                                            Else
                                                If OptNbr8.Checked = True Then
                                                    NBRATLE1 = "OEM NO."
                                                    NBRATLE2 = "OEM Number"
                                                    NBRATLE3 = "Oem No."
                                                    NBRBTLE1 = "CUSTOM NO."
                                                    NBRBTLE2 = "Cstm Number"
                                                    NBRBTLE3 = "P/I No."
                                                Else
                                                    If OptNbr9.Checked = True Then
                                                        NBRATLE1 = "CUSTOM NO."
                                                        NBRATLE2 = ""
                                                        NBRATLE3 = ""
                                                        NBRBTLE1 = "MAKER NO."
                                                        NBRBTLE2 = ""
                                                        NBRBTLE3 = ""
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If

                    End If
                End If
            End If

            Printer.CurrentY = CY + 30
            ' First number column: long, medium or short label, following the same rule as the
            ' Chinese block.
            If FldLen2 + EaMLen * 2 >= g.MeasureString(NBRATLE1, XFont).Width * 15 Then
                Printer.CurrentX = FldPnt2 + Int((FldLen2 + 2 * EaMLen - g.MeasureString(NBRATLE1, XFont).Width * 15) / 2)
                Printer.Print(NBRATLE1)
            Else
                If FldLen2 + EaMLen * 2 >= g.MeasureString(NBRATLE2, XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt2 + Int((FldLen2 + 2 * EaMLen - g.MeasureString(NBRATLE2, XFont).Width * 15) / 2)
                    Printer.Print(NBRATLE2)
                Else
                    Printer.CurrentX = FldPnt2
                    Printer.Print(NBRATLE3)
                End If
            End If
            ' As in the Chinese block, the second number column is printed only when none of these
            ' six options is checked.
            If OptNbr10.Checked = True Or OptNbr0.Checked = True Or OptNbr1.Checked = True Or OptNbr2.Checked = True Or OptNbr3.Checked = True Or OptNbr4.Checked = True Then
            Else
                Printer.CurrentY = CY + 30
                If FldLen3 + EaMLen * 2 >= g.MeasureString(NBRBTLE1, XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt3 + Int((FldLen3 + 2 * EaMLen - g.MeasureString(NBRBTLE1, XFont).Width * 15) / 2)
                    Printer.Print(NBRBTLE1)
                Else
                    If FldLen3 + EaMLen * 2 >= g.MeasureString(NBRBTLE2, XFont).Width * 15 Then
                        Printer.CurrentX = FldPnt3 + Int((FldLen3 + 2 * EaMLen - g.MeasureString(NBRBTLE2, XFont).Width * 15) / 2)
                        Printer.Print(NBRBTLE2)
                    Else
                        Printer.CurrentX = FldPnt3
                        Printer.Print(NBRBTLE3)
                    End If
                End If
            End If
            Printer.CurrentY = CY + 30
            ' Description: upper case if it fits, else mixed case centred, else mixed case at the
            ' left edge.
            If FldLen4 + EaMLen * 2 >= g.MeasureString("DESCRIPTION", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt4 + Int((FldLen4 + 2 * EaMLen - g.MeasureString("DESCRIPTION", XFont).Width * 15) / 2)
                Printer.Print("DESCRIPTION")
            Else
                If FldLen4 + EaMLen * 2 >= g.MeasureString("Description", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt4 + Int((FldLen4 + 2 * EaMLen - g.MeasureString("Description", XFont).Width * 15) / 2)
                    Printer.Print("Description")
                Else
                    Printer.CurrentX = FldPnt4
                    Printer.Print("Description")
                End If
            End If

            Printer.CurrentY = CY + 30
            ' Quantity spans FldLen5 + FldLen6 from FldPnt5 and narrows from the full word to an
            ' abbreviation to a lower-case short form at the left edge.
            If FldLen5 + FldLen6 + EaMLen * 2 >= g.MeasureString("QUANTITY", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt5 + Int((FldLen5 + FldLen6 + 2 * EaMLen - g.MeasureString("QUANTITY", XFont).Width * 15) / 2)
                Printer.Print("QUANTITY")
            Else
                If FldLen5 + FldLen6 + EaMLen * 2 >= g.MeasureString("QT'Y", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt5 + Int((FldLen5 + FldLen6 + 2 * EaMLen - g.MeasureString("QT'Y", XFont).Width * 15) / 2)
                    Printer.Print("QT'Y")
                Else
                    Printer.CurrentX = FldPnt5
                    Printer.Print("qty")
                End If
            End If

            Printer.CurrentY = CY + 30
            ' Price spans FldLen7 + FldLen9 from FldPnt6. Its last fallback is centred without a
            ' fit check, so a span narrower than the text gives a negative offset from FldPnt6.
            If FldLen7 + FldLen9 + EaMLen * 2 >= g.MeasureString("U/PRICE", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen9 + 2 * EaMLen - g.MeasureString("U/PRICE", XFont).Width * 15) / 2)
                Printer.Print("U/PRICE")
            Else
                If FldLen7 + FldLen9 + EaMLen * 2 >= g.MeasureString("PRICE", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen9 + 2 * EaMLen - g.MeasureString("PRICE", XFont).Width * 15) / 2)
                    Printer.Print("PRICE")
                Else
                    Printer.CurrentX = FldPnt6 + Int((FldLen7 + FldLen9 + 2 * EaMLen - g.MeasureString("Prc", XFont).Width * 15) / 2)
                    Printer.Print("Prc")
                End If
            End If

                ' The English branch has no PRTFORM switch: the last column always gets a subtotal
                ' heading, tried in five forms across FldLen8 + FldLen9 from FldPnt7.
                Printer.CurrentY = CY + 30
                If FldLen8 + FldLen9 + EaMLen * 2 >= g.MeasureString("SUB TOTAL", XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + 2 * EaMLen - g.MeasureString("SUB TOTAL", XFont).Width * 15) / 2)
                    Printer.Print("SUB TOTAL")
                Else
                    If FldLen8 + FldLen9 + EaMLen * 2 >= g.MeasureString("S/TOTAL", XFont).Width * 15 Then
                        Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + 2 * EaMLen - g.MeasureString("S/TOTAL", XFont).Width * 15) / 2)
                        Printer.Print("S/TOTAL")
                    Else
                        If FldLen8 + FldLen9 + EaMLen * 2 >= g.MeasureString("S/Total", XFont).Width * 15 Then
                            Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + 2 * EaMLen - g.MeasureString("S/Total", XFont).Width * 15) / 2)
                            Printer.Print("S/Total")
                        Else
                            If FldLen8 + FldLen9 + EaMLen * 2 >= g.MeasureString("TOTAL", XFont).Width * 15 Then
                                Printer.CurrentX = FldPnt7 + Int((FldLen8 + FldLen9 + 2 * EaMLen - g.MeasureString("TOTAL", XFont).Width * 15) / 2)
                                Printer.Print("TOTAL")
                            Else
                                ' Narrowest case: the mixed-case short word at the left edge, with
                                ' no width check.
                                Printer.CurrentX = FldPnt7
                                Printer.Print("Total")
                            End If
                        End If
                    End If
                End If


                ' The English heading row also uses one line of page space, matching the deduction
                ' in the Chinese block.
                PAGEREST -= LINH
        End If
    End Sub

End Class
