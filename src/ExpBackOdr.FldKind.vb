' Prints one order line as a ruled table row or group of rows through Printer, using the current
' Rs1 record. Each branch does the same steps in the same order: move or keep the cursor, draw the
' vertical rules for the row, fill the string fields FLD1 to FLD10, then print each field at a
' fixed or right-aligned X position. All working state is held in form-level fields that this
' method reads without checking: column positions FldPnt, FldChr and FldLen, the row counts TtlLin
' and BndLin, the cursor CY with LINH, and PAGEREST, Rect, PAGTRN, SAMT, XFont and g. Rs1 must
' therefore be on a record and these fields must hold values before each call, and CY and PAGEREST
' come back advanced for the next item.
Partial Public Class ExpBackOdr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the current Rs1 record onto the form, starting at CY, and moves CY and PAGEREST on by
    ''' the rows it uses. OptKind0 selects the priced layout: reference numbers, description,
    ''' quantity, unit, currency, unit price and amount. OptKind1 selects the product layout without
    ''' prices. MTIT "1" or "2" picks the variant inside each layout. Every row is LINH high, in
    ''' printer units.
    ''' </summary>
    Sub FldKind()
        ' The font name is set once and applies to every branch. Size and weight are set inside
        ' each branch, after that branch has placed the cursor.
        Printer.FontName = "TIMES NEW ROMAN"
        ' FldNbr is the row number within the item. It is the loop counter in the MTIT "1" priced
        ' branch and is fixed at 1 in the MTIT "2" priced branch. The product layout does not use
        ' it.
        Dim FldNbr As Integer
        ' OptKind0 and OptKind1 are tested in two separate If blocks, and so are MTIT "1" and "2".
        ' When MTIT holds neither value, no row is drawn and CY, LINH and PAGEREST are left as
        ' they were.
        If OptKind0.Checked = True Then
            ' MTIT "1" draws every row of the item in a loop. The MTIT "2" block further down
            ' draws a single row.
            If MTIT = "1" Then
                Printer.CurrentX = FldPnt1
                ' The new row starts one LINH below the previous CY, using the row height left
                ' over from the last call. Only after that is LINH reset to 280 for the rows drawn
                ' here. Moving the reset above this line would change the gap before the item.
                Printer.CurrentY = CY + LINH
                ' CY now marks the top of the item's first row. Every rule and field below is
                ' placed relative to it and not to Printer.CurrentY.
                CY = Printer.CurrentY
                LINH = 280
                ' XFont is only used to measure text for right alignment. It must match the
                ' printer font size, or the aligned columns will drift.
                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontSize = FONTSZ
                ' Item rows are always printed in regular weight, whatever boldness earlier
                ' printing left on Printer.
                Printer.FontBold = False
                ' Makes one pass per printed row of the item. TtlLin is the item's total row
                ' count, including the BndLin brand and model rows. When TtlLin is 0 or less no
                ' row is drawn, but CY has already moved down above.
                For FldNbr = 1 To TtlLin
                    ' The side rules and column separators are drawn again for every row, each
                    ' LINH high, so the ruling runs unbroken through items that span several rows.
                    ' The outer edges use DrawWidth 4 and the inner separators use 2.
                    Printer.DrawWidth = 4
                    ' The outer rules at FldPnt1 and FldPnt8 bound the priced table. Each one runs
                    ' from CY to CY + LINH, which is 280 units for one row.
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                    Printer.DrawWidth = 2
                    ' The six inner separators at FldPnt2 to FldPnt7 divide the row between the
                    ' two outer edges. They use the same top and bottom as the outer rules, so
                    ' they join the segments of the next row.
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                    Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                    Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
                    ' With OptDci0 the unit price is rounded to a whole number before it is
                    ' multiplied. UP 3.6 with QTY 4 gives "4", so SAMT is 16, printed as "16.00".
                    ' SAMT is recomputed on every pass but has the same value each time, because
                    ' UP and QTY do not change within the record.
                    If OptDci0.Checked = True Then
                        ' The unit price is rounded to the decimals chosen by OptDci before it is
                        ' multiplied by QTY, so the amount always equals the printed unit price
                        ' times the quantity. For example, UP 1.236 with the default two decimals
                        ' becomes "1.24", and 1.24 × 10 gives SAMT 12.4, printed as "12.40".
                        SAMT = CDbl(Format(Rs1.Fields("UP").Value, "#########0")) * Rs1.Fields("QTY").Value
                    Else
                        ' With one decimal, UP 2.46 becomes "2.5", so QTY 3 gives SAMT 7.5,
                        ' printed as "7.50".
                        If OptDci1.Checked = True Then
                            SAMT = CDbl(Format(Rs1.Fields("UP").Value, "#######0.0")) * Rs1.Fields("QTY").Value
                        Else
                            ' With three decimals, UP 0.1234 becomes "0.123", so QTY 100 gives
                            ' SAMT 12.3, printed as "12.30".
                            If OptDci3.Checked = True Then
                                SAMT = CDbl(Format(Rs1.Fields("UP").Value, "#####0.000")) * Rs1.Fields("QTY").Value
                            Else
                                ' With four decimals, UP 1.23456 becomes "1.2346". With QTY 2 this
                                ' gives SAMT 2.4692, which the two-decimal amount pattern later
                                ' prints as "2.47".
                                If OptDci4.Checked = True Then
                                    SAMT = CDbl(Format(Rs1.Fields("UP").Value, "####0.0000")) * Rs1.Fields("QTY").Value
                                Else
                                    ' There is no OptDci2 test, so any choice other than OptDci0,
                                    ' 1, 3 or 4 falls through to two decimals.
                                    SAMT = CDbl(Format(Rs1.Fields("UP").Value, "######0.00")) * Rs1.Fields("QTY").Value
                                End If
                            End If
                        End If
                    End If
                    ' Only the first row carries the item number, the reference numbers and the
                    ' first description line, DES1 or DESP1.
                    If FldNbr = 1 Then
                        ' The item number prints as "n.", so ITMREC 7 gives "7.".
                        FLD1 = Format(Rs1.Fields("ITMREC").Value, "####") & "."
                        ' The OptNbr choice fills up to two reference columns. OptNbr10 prints
                        ' none, OptNbr1 to 4 print one number, OptNbr5 to 9 print a pair, and with
                        ' none of them checked NBR is printed alone.
                        If OptNbr10.Checked = True Then
                            ' The chain tests the options in order and stops at the first checked
                            ' one, so OptNbr10 overrides any other OptNbr that is also checked.
                            ' The same mapping is repeated in all four branches of this method, so
                            ' a change to it must be made in each copy to keep the layouts
                            ' consistent.
                            FLD2 = ""
                            FLD3 = ""
                        Else
                            If OptNbr1.Checked = True Then
                                FLD2 = Rs1.Fields("OURNBR").Value
                                FLD3 = ""
                            Else
                                If OptNbr2.Checked = True Then
                                    FLD2 = Rs1.Fields("FCTYNBR").Value
                                    FLD3 = ""
                                Else
                                    If OptNbr3.Checked = True Then
                                        FLD2 = Rs1.Fields("PRONBR").Value
                                        FLD3 = ""
                                    Else
                                        If OptNbr4.Checked = True Then
                                            FLD2 = Rs1.Fields("PINBR").Value
                                            FLD3 = ""
                                        Else
                                            ' OptNbr5 pairs FCTYNBR with OURNB2, a different
                                            ' column from the OURNBR that OptNbr1 prints.
                                            If OptNbr5.Checked = True Then
                                                FLD2 = Rs1.Fields("FCTYNBR").Value
                                                FLD3 = Rs1.Fields("OURNB2").Value
                                            Else
                                                If OptNbr6.Checked = True Then
                                                    FLD2 = Rs1.Fields("NBR").Value
                                                    FLD3 = Rs1.Fields("FCTYNBR").Value
                                                Else
                                                    If OptNbr7.Checked = True Then
                                                        FLD2 = Rs1.Fields("NBR").Value
                                                        FLD3 = Rs1.Fields("PRONBR").Value
                                                    Else
                                                        If OptNbr8.Checked = True Then
                                                            FLD2 = Rs1.Fields("NBR").Value
                                                            FLD3 = Rs1.Fields("PINBR").Value
                                                        Else
                                                            If OptNbr9.Checked = True Then
                                                                FLD2 = Rs1.Fields("PRONBR").Value
                                                                FLD3 = Rs1.Fields("PINBR").Value
                                                            Else
                                                                FLD2 = Rs1.Fields("NBR").Value
                                                                FLD3 = ""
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
                        ' OptDes1 switches every description lookup in this method between the
                        ' DESP and DES series. This covers row 1 here and the numbered columns
                        ' built for the later rows.
                        If OptDes1.Checked = True Then
                            FLD4 = Rs1.Fields("DESP1").Value
                        Else
                            FLD4 = Rs1.Fields("DES1").Value
                        End If
                        ' Quantity, unit, currency, unit price and amount go on the first row only
                        ' when the item takes a single row. Otherwise they are blanked here and
                        ' printed on the item's last row.
                        If TtlLin <= 1 Then
                            ' The "#######" pattern rounds QTY to a whole number for display and
                            ' prints nothing for 0. So QTY 1.4 prints as "1" while SAMT above uses
                            ' 1.4, and QTY 0 leaves the quantity cell empty.
                            FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
                            FLD6 = Rs1.Fields("UNIT").Value
                            ' FLD7 and FLD9 both carry MDLR. FLD7 prints at FldChr7, before the
                            ' unit price, and FLD9 prints at FldChr9, before the amount.
                            FLD7 = MDLR
                            ' The unit price uses the same format as the SAMT rounding, so the
                            ' printed price and the amount agree.
                            If OptDci0.Checked = True Then
                                ' Under OptDci0 this pattern has no 0 placeholder, so a price that
                                ' rounds to zero, such as 0.3, prints as an empty string. The SAMT
                                ' pattern "#########0" turns the same price into "0".
                                FLD8 = Format(Rs1.Fields("UP").Value, "##########")
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format(Rs1.Fields("UP").Value, "#######0.0")
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format(Rs1.Fields("UP").Value, "#####0.000")
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format(Rs1.Fields("UP").Value, "####0.0000")
                                        Else
                                            FLD8 = Format(Rs1.Fields("UP").Value, "######0.00")
                                        End If
                                    End If
                                End If
                            End If
                            FLD9 = MDLR
                            ' The amount is always printed with two decimals, whatever precision
                            ' the unit price uses. For example, with four decimals UP 0.1234 × 3
                            ' gives 0.3702, printed as "0.37".
                            FLD10 = Format(SAMT, "######0.00")
                        Else
                            ' For an item with more than one row, row 1 blanks the quantity and
                            ' price cells. The BndLin blocks below fill them on the row that
                            ' closes the item.
                            FLD5 = ""
                            FLD6 = ""
                            ' FLD7 and FLD9 hold MDLR on amount rows and six spaces on all other
                            ' rows.
                            FLD7 = Space(6)
                            FLD8 = ""
                            FLD9 = Space(6)
                            FLD10 = ""
                        End If
                    End If
                    ' With BndLin 0, every row after the first is a description row. The last one,
                    ' where FldNbr equals TtlLin, also carries the amount columns.
                    If BndLin = 0 Then
                        ' The FldNbr > 1 test leaves row 1 exactly as it was set above.
                        If FldNbr > 1 And FldNbr <= TtlLin - BndLin Then
                            ' With BndLin 0 the upper bound TtlLin - BndLin equals TtlLin, which
                            ' the loop never exceeds, so every row from 2 on enters here. Each
                            ' such row loses the item number and the reference columns.
                            FLD1 = ""
                            FLD2 = ""
                            FLD3 = ""
                            If OptDes1.Checked = True Then
                                ' The field name is built from the row number: row 3 reads "DES3"
                                ' or "DESP3", and row 12 reads "DES12". The record needs such a
                                ' column for every row up to TtlLin - BndLin.
                                DESVAR1 = "DESP" & Format(FldNbr, "##")
                            Else
                                DESVAR1 = "DES" & Format(FldNbr, "##")
                            End If
                            ' AndAlso makes the Trim test run only when the column value is not
                            ' DBNull.
                            If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                                ' Rows before the last hold only description text. The last row,
                                ' where FldNbr equals TtlLin, also gets the quantity, unit,
                                ' currency, price and amount. For TtlLin 3, row 2 is text only and
                                ' row 3 carries the amounts.
                                If FldNbr < TtlLin Then
                                    FLD4 = Rs1.Fields(DESVAR1).Value
                                    ' Middle rows blank the amount cells on every pass, so an
                                    ' amount set on an earlier pass is never printed on a
                                    ' description-only row.
                                    FLD5 = ""
                                    FLD6 = ""
                                    FLD7 = Space(6)
                                    FLD8 = ""
                                    FLD9 = Space(6)
                                    FLD10 = ""
                                Else
                                    FLD4 = Rs1.Fields(DESVAR1).Value
                                    ' These cells repeat the single-row case above with the same
                                    ' formats. Every closing-row copy in this method has to change
                                    ' together, or the price on one kind of row would stop
                                    ' matching the others.
                                    FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
                                    FLD6 = Rs1.Fields("UNIT").Value
                                    FLD7 = MDLR
                                    If OptDci0.Checked = True Then
                                        FLD8 = Format(Rs1.Fields("UP").Value, "##########")
                                    Else
                                        If OptDci1.Checked = True Then
                                            FLD8 = Format(Rs1.Fields("UP").Value, "#######0.0")
                                        Else
                                            If OptDci3.Checked = True Then
                                                FLD8 = Format(Rs1.Fields("UP").Value, "#####0.000")
                                            Else
                                                If OptDci4.Checked = True Then
                                                    FLD8 = Format(Rs1.Fields("UP").Value, "####0.0000")
                                                Else
                                                    FLD8 = Format(Rs1.Fields("UP").Value, "######0.00")
                                                End If
                                            End If
                                        End If
                                    End If
                                    FLD9 = MDLR
                                    FLD10 = Format(SAMT, "######0.00")
                                End If
                            End If
                        End If
                    Else
                        ' With brand rows present, rows 2 through TtlLin - BndLin are plain
                        ' description rows and never carry amounts. The amounts move down to the
                        ' brand rows.
                        If FldNbr > 1 And FldNbr <= TtlLin - BndLin Then
                            ' TtlLin - BndLin is the number of description rows, with DES1 or
                            ' DESP1 counted as the first. When that number is 1, this block never
                            ' runs and the brand rows follow row 1 directly. For example, TtlLin 3
                            ' with BndLin 2 gives brand rows 2 and 3.
                            FLD1 = ""
                            FLD2 = ""
                            FLD3 = ""
                            If OptDes1.Checked = True Then
                                DESVAR1 = "DESP" & Format(FldNbr, "##")
                            Else
                                DESVAR1 = "DES" & Format(FldNbr, "##")
                            End If
                            If Not IsDBNull(Rs1.Fields(DESVAR1).Value) And Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                                ' Only the description text is kept. The other cells are cleared,
                                ' because in this layout the amounts belong to the last brand row.
                                FLD4 = Rs1.Fields(DESVAR1).Value
                                FLD5 = ""
                                FLD6 = ""
                                ' In this branch the currency cells become empty strings, not the
                                ' six spaces used on the text-only rows of the other branches.
                                FLD7 = ""
                                FLD8 = ""
                                FLD9 = ""
                                FLD10 = ""
                            End If
                        End If
                        ' The last BndLin rows hold brand, model and year instead of a
                        ' description. For example, TtlLin 5 and BndLin 2 give DES1 on row 1, then
                        ' DES2 and DES3 on rows 2 and 3, then BRAND and MODELA on row 4, and
                        ' finally MODELB, YEA and the amounts on row 5.
                        If FldNbr > TtlLin - BndLin Then
                            ' Brand rows clear the item number and reference columns like other
                            ' continuation rows. When TtlLin is no larger than BndLin, even row 1
                            ' passes this test and loses them.
                            FLD1 = ""
                            FLD2 = ""
                            FLD3 = ""
                            ' This is the first brand row, numbered TtlLin - BndLin + 1. For
                            ' TtlLin 4 and BndLin 1 that is row 4, which is also the item's last
                            ' row.
                            If FldNbr = (TtlLin - BndLin) + 1 Then
                                ' With one brand row, brand, both models and year share that row
                                ' together with the amounts.
                                If BndLin = 1 Then
                                    ' Each part is trimmed and the parts are joined with single
                                    ' spaces. An empty MODELB therefore leaves two spaces: BRAND
                                    ' "B", MODELA "M1", MODELB "" and YEA "Y" print as "B M1  Y".
                                    FLD4 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value) & " " & Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value)
                                    ' With BndLin 1 this row closes the item, so it carries the
                                    ' same amount cells as the single-row and last-description
                                    ' cases.
                                    FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
                                    FLD6 = Rs1.Fields("UNIT").Value
                                    FLD7 = MDLR
                                    If OptDci0.Checked = True Then
                                        FLD8 = Format(Rs1.Fields("UP").Value, "##########")
                                    Else
                                        If OptDci1.Checked = True Then
                                            FLD8 = Format(Rs1.Fields("UP").Value, "#######0.0")
                                        Else
                                            If OptDci3.Checked = True Then
                                                FLD8 = Format(Rs1.Fields("UP").Value, "#####0.000")
                                            Else
                                                If OptDci4.Checked = True Then
                                                    FLD8 = Format(Rs1.Fields("UP").Value, "####0.0000")
                                                Else
                                                    FLD8 = Format(Rs1.Fields("UP").Value, "######0.00")
                                                End If
                                            End If
                                        End If
                                    End If
                                    FLD9 = MDLR
                                    FLD10 = Format(SAMT, "######0.00")
                                End If
                                ' With two brand rows, the first one holds only brand and MODELA.
                                ' The amount columns stay blank as the earlier rows left them, and
                                ' the amounts appear on the second brand row.
                                If BndLin = 2 Then
                                    ' Only BndLin values of 1 and 2 give the brand rows their own
                                    ' text in this method.
                                    FLD4 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value)
                                End If
                            End If
                            ' The second brand row closes the item with MODELB, the year and the
                            ' amounts.
                            If FldNbr = (TtlLin - BndLin) + 2 Then
                                ' This row exists only when BndLin is at least 2. For TtlLin 3 and
                                ' BndLin 2 it is row 3, after row 2 has shown the brand and
                                ' MODELA.
                                FLD4 = Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value)
                                FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
                                FLD6 = Rs1.Fields("UNIT").Value
                                FLD7 = MDLR
                                If OptDci0.Checked = True Then
                                    FLD8 = Format(Rs1.Fields("UP").Value, "##########")
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format(Rs1.Fields("UP").Value, "#######0.0")
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format(Rs1.Fields("UP").Value, "#####0.000")
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD8 = Format(Rs1.Fields("UP").Value, "####0.0000")
                                            Else
                                                FLD8 = Format(Rs1.Fields("UP").Value, "######0.00")
                                            End If
                                        End If
                                    End If
                                End If
                                FLD9 = MDLR
                                FLD10 = Format(SAMT, "######0.00")
                            End If
                        End If
                    End If
                    ' Right-aligns the item number by subtracting the measured text width, scaled
                    ' by 15, from the column's right edge FldChr1 + FldLen1. For example, FldChr1
                    ' 500, FldLen1 300 and a width of 12 give CurrentX 500 + 300 - 180 = 620.
                    Printer.CurrentX = FldChr1 + FldLen1 - g.MeasureString(FLD1, XFont).Width * 15
                    ' Each Print moves the print position, so CurrentY is set again before every
                    ' field, 10 units below the row's top rule.
                    Printer.CurrentY = CY + 10
                    ' FLD1 prints with the FontSize set before the loop. Every later field sets
                    ' FontSize to FONTSZ again before printing, which keeps the same size.
                    Printer.Print(FLD1)
                    ' The reference numbers are left-aligned at their own start positions. When
                    ' the OptNbr choice gives only one number, FLD3 is an empty string and prints
                    ' nothing visible.
                    Printer.CurrentX = FldChr2
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD2)
                    Printer.CurrentX = FldChr3
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD3)
                    ' The description always starts at FldChr4. Continuation text and brand lines
                    ' therefore line up under the first description line.
                    Printer.CurrentX = FldChr4
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD4)
                    ' The quantity is right-aligned like the item number, with an extra inset of
                    ' 25 from the column edge.
                    Printer.CurrentX = FldChr5 + FldLen5 - g.MeasureString(FLD5, XFont).Width * 15 - 25
                    ' The quantity cell is empty on rows without amounts, so the measured width is
                    ' zero and the print position is simply the column edge minus 25.
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD5)
                    Printer.CurrentX = FldChr6
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD6)
                    ' The currency cell is left-aligned. It shows MDLR on the closing row and
                    ' blanks or six spaces on the other rows.
                    Printer.CurrentX = FldChr7
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD7)
                    ' The unit price and the amount are right-aligned, so their fixed decimal
                    ' places line up down the column.
                    Printer.CurrentX = FldChr8 + FldLen7 - g.MeasureString(FLD8, XFont).Width * 15
                    ' The price's right edge is FldChr8 + FldLen7, and the amount's right edge
                    ' further down is FldChr10 + FldLen8. Both widths are measured with XFont, so
                    ' they follow FONTSZ.
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD8)
                    Printer.CurrentX = FldChr9
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD9)
                    ' For the amount, FldChr10 4000, FldLen8 900 and a measured width of 30 give
                    ' CurrentX 4000 + 900 - 450 = 4450.
                    Printer.CurrentX = FldChr10 + FldLen8 - g.MeasureString(FLD10, XFont).Width * 15
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD10)
                    ' Rect counts the rows drawn. PAGEREST is reduced by each row's height, so it
                    ' stays in step with CY.
                    Rect = Rect + 1
                    PAGEREST = PAGEREST - LINH
                    ' CY ends at the bottom edge of the item's last row, and the next MTIT "1"
                    ' call steps a further LINH down, leaving one blank row between items.
                    ' Starting from CY 1000 with LINH 280 and TtlLin 3, the rows start at 1280,
                    ' 1560 and 1840. CY ends at 2120 and PAGEREST drops by 840.
                    CY = CY + LINH
                Next FldNbr
            End If
            ' This variant draws a single row at the current CY, without first moving CY down by
            ' LINH.
            If MTIT = "2" Then
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + LINH
                ' LINH is reset before the rules are drawn, so this row is always 280 high
                ' whatever LINH held on entry.
                LINH = 280
                ' The ruling is the same as one pass of the loop above, drawn once at the incoming
                ' CY.
                Printer.DrawWidth = 4
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                Printer.DrawWidth = 2
                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
                ' XFont is rebuilt on every call, so a change to FONTSZ between calls carries
                ' through to the right-aligned columns.
                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                ' FldNbr is fixed at 1, so every FldNbr > 1 test below is false. This branch
                ' prints the item's first row, or a brand row when TtlLin is no larger than
                ' BndLin.
                FldNbr = 1
                Printer.FontSize = FONTSZ
                Printer.FontBold = False
                ' SAMT follows the same rounding rule as in the MTIT "1" branch. A change to the
                ' precision choices has to be repeated here.
                If OptDci0.Checked = True Then
                    SAMT = CDbl(Format(Rs1.Fields("UP").Value, "#########0")) * Rs1.Fields("QTY").Value
                Else
                    If OptDci1.Checked = True Then
                        SAMT = CDbl(Format(Rs1.Fields("UP").Value, "#######0.0")) * Rs1.Fields("QTY").Value
                    Else
                        If OptDci3.Checked = True Then
                            SAMT = CDbl(Format(Rs1.Fields("UP").Value, "#####0.000")) * Rs1.Fields("QTY").Value
                        Else
                            If OptDci4.Checked = True Then
                                SAMT = CDbl(Format(Rs1.Fields("UP").Value, "####0.0000")) * Rs1.Fields("QTY").Value
                            Else
                                SAMT = CDbl(Format(Rs1.Fields("UP").Value, "######0.00")) * Rs1.Fields("QTY").Value
                            End If
                        End If
                    End If
                End If
                ' This test is always true, because FldNbr was set to 1 just above.
                If FldNbr = 1 Then
                    FLD1 = Format(Rs1.Fields("ITMREC").Value, "####") & "."
                    ' The same OptNbr mapping as in the loop, with the same precedence of
                    ' OptNbr10.
                    If OptNbr10.Checked = True Then
                        FLD2 = ""
                        FLD3 = ""
                    Else
                        If OptNbr1.Checked = True Then
                            FLD2 = Rs1.Fields("OURNBR").Value
                            FLD3 = ""
                        Else
                            If OptNbr2.Checked = True Then
                                FLD2 = Rs1.Fields("FCTYNBR").Value
                                FLD3 = ""
                            Else
                                If OptNbr3.Checked = True Then
                                    FLD2 = Rs1.Fields("PRONBR").Value
                                    FLD3 = ""
                                Else
                                    If OptNbr4.Checked = True Then
                                        FLD2 = Rs1.Fields("PINBR").Value
                                        FLD3 = ""
                                    Else
                                        If OptNbr5.Checked = True Then
                                            FLD2 = Rs1.Fields("FCTYNBR").Value
                                            FLD3 = Rs1.Fields("OURNB2").Value
                                        Else
                                            If OptNbr6.Checked = True Then
                                                FLD2 = Rs1.Fields("NBR").Value
                                                FLD3 = Rs1.Fields("FCTYNBR").Value
                                            Else
                                                If OptNbr7.Checked = True Then
                                                    FLD2 = Rs1.Fields("NBR").Value
                                                    FLD3 = Rs1.Fields("PRONBR").Value
                                                Else
                                                    If OptNbr8.Checked = True Then
                                                        FLD2 = Rs1.Fields("NBR").Value
                                                        FLD3 = Rs1.Fields("PINBR").Value
                                                    Else
                                                        If OptNbr9.Checked = True Then
                                                            FLD2 = Rs1.Fields("PRONBR").Value
                                                            FLD3 = Rs1.Fields("PINBR").Value
                                                        Else
                                                            FLD2 = Rs1.Fields("NBR").Value
                                                            FLD3 = ""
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
                    If OptDes1.Checked = True Then
                        FLD4 = Rs1.Fields("DESP1").Value
                    Else
                        FLD4 = Rs1.Fields("DES1").Value
                    End If
                    ' With TtlLin 2 or more, this step leaves the quantity, price and amount cells
                    ' blank on the single row.
                    If TtlLin <= 1 Then
                        FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
                        FLD6 = Rs1.Fields("UNIT").Value
                        FLD7 = MDLR
                        If OptDci0.Checked = True Then
                            FLD8 = Format(Rs1.Fields("UP").Value, "##########")
                        Else
                            If OptDci1.Checked = True Then
                                FLD8 = Format(Rs1.Fields("UP").Value, "#######0.0")
                            Else
                                If OptDci3.Checked = True Then
                                    FLD8 = Format(Rs1.Fields("UP").Value, "#####0.000")
                                Else
                                    If OptDci4.Checked = True Then
                                        FLD8 = Format(Rs1.Fields("UP").Value, "####0.0000")
                                    Else
                                        FLD8 = Format(Rs1.Fields("UP").Value, "######0.00")
                                    End If
                                End If
                            End If
                        End If
                        FLD9 = MDLR
                        FLD10 = Format(SAMT, "######0.00")
                    Else
                        FLD5 = ""
                        FLD6 = ""
                        FLD7 = Space(6)
                        FLD8 = ""
                        FLD9 = Space(6)
                        FLD10 = ""
                    End If
                End If
                ' While FldNbr is 1, the inner test below is always false. With BndLin 0 the row
                ' therefore shows only DES1 or DESP1 and whatever this step set above.
                If BndLin = 0 Then
                    If FldNbr > 1 And FldNbr <= TtlLin - BndLin Then
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""
                        If OptDes1.Checked = True Then
                            DESVAR1 = "DESP" & Format(FldNbr, "##")
                        Else
                            DESVAR1 = "DES" & Format(FldNbr, "##")
                        End If
                        If Not IsDBNull(Rs1.Fields(DESVAR1).Value) And Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                            If FldNbr < TtlLin Then
                                FLD4 = Rs1.Fields(DESVAR1).Value
                                FLD5 = ""
                                FLD6 = ""
                                FLD7 = Space(6)
                                FLD8 = ""
                                FLD9 = Space(6)
                                FLD10 = ""
                            Else
                                FLD4 = Rs1.Fields(DESVAR1).Value
                                FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
                                FLD6 = Rs1.Fields("UNIT").Value
                                FLD7 = MDLR
                                If OptDci0.Checked = True Then
                                    FLD8 = Format(Rs1.Fields("UP").Value, "##########")
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format(Rs1.Fields("UP").Value, "#######0.0")
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format(Rs1.Fields("UP").Value, "#####0.000")
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD8 = Format(Rs1.Fields("UP").Value, "####0.0000")
                                            Else
                                                FLD8 = Format(Rs1.Fields("UP").Value, "######0.00")
                                            End If
                                        End If
                                    End If
                                End If
                                FLD9 = MDLR
                                FLD10 = Format(SAMT, "######0.00")
                            End If
                        End If
                    End If
                Else
                    ' This block cannot run while FldNbr is 1. Only the brand-row test after it
                    ' can change this row.
                    If FldNbr > 1 And FldNbr <= TtlLin - BndLin Then
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""
                        If OptDes1.Checked = True Then
                            DESVAR1 = "DESP" & Format(FldNbr, "##")
                        Else
                            DESVAR1 = "DES" & Format(FldNbr, "##")
                        End If
                        If Not IsDBNull(Rs1.Fields(DESVAR1).Value) And Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                            FLD4 = Rs1.Fields(DESVAR1).Value
                            FLD5 = ""
                            FLD6 = ""
                            FLD7 = Space(6)
                            FLD8 = ""
                            FLD9 = Space(6)
                            FLD10 = ""
                        End If
                    End If
                    ' Row 1 passes this test only when TtlLin is at most BndLin. For TtlLin 1 and
                    ' BndLin 1, the DES1 text set above is replaced by the brand, models and year,
                    ' and the amounts stay on the row.
                    If FldNbr > TtlLin - BndLin Then
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""
                        If FldNbr = (TtlLin - BndLin) + 1 Then
                            If BndLin = 1 Then
                                FLD4 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value) & " " & Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value)
                                FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
                                FLD6 = Rs1.Fields("UNIT").Value
                                FLD7 = MDLR
                                If OptDci0.Checked = True Then
                                    FLD8 = Format(Rs1.Fields("UP").Value, "##########")
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format(Rs1.Fields("UP").Value, "#######0.0")
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format(Rs1.Fields("UP").Value, "#####0.000")
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD8 = Format(Rs1.Fields("UP").Value, "####0.0000")
                                            Else
                                                FLD8 = Format(Rs1.Fields("UP").Value, "######0.00")
                                            End If
                                        End If
                                    End If
                                End If
                                FLD9 = MDLR
                                FLD10 = Format(SAMT, "######0.00")
                            End If
                            ' With BndLin 2 and TtlLin 2, this single row shows only the brand and
                            ' MODELA, and the amount cells stay blank.
                            If BndLin = 2 Then
                                FLD4 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value)
                            End If
                        End If
                        ' Row 1 matches this test only when TtlLin - BndLin is -1. For example,
                        ' TtlLin 1 with BndLin 2 makes row 1 the MODELB, year and amount row.
                        If FldNbr = (TtlLin - BndLin) + 2 Then
                            FLD4 = Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value)
                            FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
                            FLD6 = Rs1.Fields("UNIT").Value
                            FLD7 = MDLR
                            If OptDci0.Checked = True Then
                                FLD8 = Format(Rs1.Fields("UP").Value, "##########")
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format(Rs1.Fields("UP").Value, "#######0.0")
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format(Rs1.Fields("UP").Value, "#####0.000")
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format(Rs1.Fields("UP").Value, "####0.0000")
                                        Else
                                            FLD8 = Format(Rs1.Fields("UP").Value, "######0.00")
                                        End If
                                    End If
                                End If
                            End If
                            FLD9 = MDLR
                            FLD10 = Format(SAMT, "######0.00")
                        End If
                    End If
                End If
                ' Fields are printed as in the MTIT "1" loop. The only difference is the two
                ' currency cells, which depend on PAGTRN below.
                Printer.CurrentX = FldChr1 + FldLen1 - g.MeasureString(FLD1, XFont).Width * 15
                Printer.CurrentY = CY + 10
                Printer.Print(FLD1)
                Printer.CurrentX = FldChr2
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD2)
                Printer.CurrentX = FldChr3
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD3)
                Printer.CurrentX = FldChr4
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD4)
                ' For FldChr5 2000, FldLen5 600 and a measured width of 20, CurrentX is 2000 + 600
                ' - 300 - 25 = 2275.
                Printer.CurrentX = FldChr5 + FldLen5 - g.MeasureString(FLD5, XFont).Width * 15 - 25
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD5)
                Printer.CurrentX = FldChr6
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD6)
                Printer.CurrentX = FldChr7
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                ' The currency columns FLD7 and FLD9 print only while PAGTRN is "Y". The flag goes
                ' back to "N" right after FLD9, so later rows show six spaces there until PAGTRN
                ' is set to "Y" again.
                If PAGTRN = "Y" Then
                    Printer.Print(FLD7)
                Else
                    Printer.Print(Space(6))
                End If
                Printer.CurrentX = FldChr8 + FldLen7 - g.MeasureString(FLD8, XFont).Width * 15
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD8)
                Printer.CurrentX = FldChr9
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                If PAGTRN = "Y" Then
                    Printer.Print(FLD9)
                    ' The flag is reset only after FLD9 has printed, so FLD7 and FLD9 on the same
                    ' row always follow the same PAGTRN value.
                    PAGTRN = "N"
                Else
                    Printer.Print(Space(6))
                End If
                Printer.CurrentX = FldChr10 + FldLen8 - g.MeasureString(FLD10, XFont).Width * 15
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD10)
                ' Closes the table with a horizontal rule under the row when it is the item's last
                ' row.
                If FldNbr = TtlLin Then
                    Printer.DrawWidth = 2
                    ' The rule spans FldPnt1 to FldPnt8, the full width of the priced table. The
                    ' MTIT "1" loop draws no horizontal rules at all.
                    Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH)
                End If
                ' This branch reduces PAGEREST and moves CY by one row, but it does not add to
                ' Rect.
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            End If
        End If
        ' In the product layout each record takes exactly one row, showing quantity, unit, PROMDL
        ' and PRODES. FldPnt9 is the right edge here, and FldPnt8 becomes an inner separator.
        If OptKind1.Checked = True Then
            ' Cursor handling is the same as in the priced MTIT "1" branch. The row moves down one
            ' LINH using the incoming height, and LINH is then set to 280.
            If MTIT = "1" Then
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + LINH
                CY = Printer.CurrentY
                LINH = 280
                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontSize = FONTSZ
                Printer.FontBold = False
                Printer.DrawWidth = 4
                ' This layout has nine rule positions. The outer edges FldPnt1 and FldPnt9 use
                ' width 4, and the seven separators FldPnt2 to FldPnt8 use width 2.
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
                Printer.DrawWidth = 2
                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
                Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                ' ITMREC 0 prints as just ".", because the "####" pattern shows no digits for
                ' zero.
                FLD1 = Format(Rs1.Fields("ITMREC").Value, "####") & "."
                If OptNbr10.Checked = True Then
                    FLD2 = ""
                    FLD3 = ""
                Else
                    If OptNbr1.Checked = True Then
                        FLD2 = Rs1.Fields("OURNBR").Value
                        FLD3 = ""
                    Else
                        If OptNbr2.Checked = True Then
                            FLD2 = Rs1.Fields("FCTYNBR").Value
                            FLD3 = ""
                        Else
                            If OptNbr3.Checked = True Then
                                FLD2 = Rs1.Fields("PRONBR").Value
                                FLD3 = ""
                            Else
                                If OptNbr4.Checked = True Then
                                    FLD2 = Rs1.Fields("PINBR").Value
                                    FLD3 = ""
                                Else
                                    If OptNbr5.Checked = True Then
                                        FLD2 = Rs1.Fields("FCTYNBR").Value
                                        FLD3 = Rs1.Fields("OURNB2").Value
                                    Else
                                        If OptNbr6.Checked = True Then
                                            FLD2 = Rs1.Fields("NBR").Value
                                            FLD3 = Rs1.Fields("FCTYNBR").Value
                                        Else
                                            If OptNbr7.Checked = True Then
                                                FLD2 = Rs1.Fields("NBR").Value
                                                FLD3 = Rs1.Fields("PRONBR").Value
                                            Else
                                                If OptNbr8.Checked = True Then
                                                    FLD2 = Rs1.Fields("NBR").Value
                                                    FLD3 = Rs1.Fields("PINBR").Value
                                                Else
                                                    If OptNbr9.Checked = True Then
                                                        FLD2 = Rs1.Fields("PRONBR").Value
                                                        FLD3 = Rs1.Fields("PINBR").Value
                                                    Else
                                                        FLD2 = Rs1.Fields("NBR").Value
                                                        FLD3 = ""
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
                ' The quantity moves to column 4 in this layout. FLD6 and FLD9 print blank, so
                ' those columns stay empty.
                FLD4 = Format(Rs1.Fields("QTY").Value, "#######")
                ' FLD5 takes UNIT, and FLD7 and FLD8 take PROMDL and PRODES. This layout reads no
                ' price, SAMT or DES column, and FLD10 is neither set nor printed.
                FLD5 = Rs1.Fields("UNIT").Value
                FLD6 = ""
                FLD7 = Rs1.Fields("PROMDL").Value
                FLD8 = Rs1.Fields("PRODES").Value
                FLD9 = ""
                ' Only FLD1 and FLD4 are right-aligned here. PRODES in FLD8 starts at FldChr8 like
                ' the other text columns.
                Printer.CurrentX = FldChr1 + FldLen1 - g.MeasureString(FLD1, XFont).Width * 15
                Printer.CurrentY = CY + 10
                Printer.Print(FLD1)
                Printer.CurrentX = FldChr2
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD2)
                Printer.CurrentX = FldChr3
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD3)
                ' The quantity is right-aligned in column 4 with the same 25-unit inset as in the
                ' priced layout.
                Printer.CurrentX = FldChr4 + FldLen4 - g.MeasureString(FLD4, XFont).Width * 15 - 25
                ' For FldChr4 1500, FldLen4 500 and a measured width of 10, CurrentX is 1500 + 500
                ' - 150 - 25 = 1825.
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD4)
                Printer.CurrentX = FldChr5
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD5)
                Printer.CurrentX = FldChr6
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD6)
                Printer.CurrentX = FldChr7
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD7)
                Printer.CurrentX = FldChr8
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD8)
                Printer.CurrentX = FldChr9
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD9)
                ' Every product row is closed by its own horizontal rule, since each item takes
                ' exactly one row.
                Printer.DrawWidth = 2
                Printer.Line(FldPnt1, CY + LINH, FldPnt9, CY + LINH)
                ' Rect counts the row, as in the priced MTIT "1" loop.
                Rect = Rect + 1
                PAGEREST = PAGEREST - LINH
                ' CY ends on the row's bottom rule. The next MTIT "1" call steps a further LINH
                ' down before drawing, so consecutive product rows are separated by a 280-unit
                ' gap.
                CY = CY + LINH
            End If

            ' Draws the same row as MTIT "1", but at the current CY without first moving down by
            ' LINH.
            If MTIT = "2" Then
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + LINH
                ' LINH is set before the rules are drawn, so the row height never depends on what
                ' the previous call left in LINH.
                LINH = 280
                Printer.DrawWidth = 4
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
                Printer.DrawWidth = 2
                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
                Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontSize = FONTSZ
                Printer.FontBold = False
                ' This copy has no PAGTRN test, so PROMDL and the other fields always print.
                FLD1 = Format(Rs1.Fields("ITMREC").Value, "####") & "."
                If OptNbr10.Checked = True Then
                    FLD2 = ""
                    FLD3 = ""
                Else
                    If OptNbr1.Checked = True Then
                        FLD2 = Rs1.Fields("OURNBR").Value
                        FLD3 = ""
                    Else
                        If OptNbr2.Checked = True Then
                            FLD2 = Rs1.Fields("FCTYNBR").Value
                            FLD3 = ""
                        Else
                            If OptNbr3.Checked = True Then
                                FLD2 = Rs1.Fields("PRONBR").Value
                                FLD3 = ""
                            Else
                                If OptNbr4.Checked = True Then
                                    FLD2 = Rs1.Fields("PINBR").Value
                                    FLD3 = ""
                                Else
                                    If OptNbr5.Checked = True Then
                                        FLD2 = Rs1.Fields("FCTYNBR").Value
                                        FLD3 = Rs1.Fields("OURNB2").Value
                                    Else
                                        If OptNbr6.Checked = True Then
                                            FLD2 = Rs1.Fields("NBR").Value
                                            FLD3 = Rs1.Fields("FCTYNBR").Value
                                        Else
                                            If OptNbr7.Checked = True Then
                                                FLD2 = Rs1.Fields("NBR").Value
                                                FLD3 = Rs1.Fields("PRONBR").Value
                                            Else
                                                If OptNbr8.Checked = True Then
                                                    FLD2 = Rs1.Fields("NBR").Value
                                                    FLD3 = Rs1.Fields("PINBR").Value
                                                Else
                                                    If OptNbr9.Checked = True Then
                                                        FLD2 = Rs1.Fields("PRONBR").Value
                                                        FLD3 = Rs1.Fields("PINBR").Value
                                                    Else
                                                        FLD2 = Rs1.Fields("NBR").Value
                                                        FLD3 = ""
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
                ' The quantity again uses "#######", so a zero quantity leaves column 4 empty.
                FLD4 = Format(Rs1.Fields("QTY").Value, "#######")
                FLD5 = Rs1.Fields("UNIT").Value
                FLD6 = ""
                FLD7 = Rs1.Fields("PROMDL").Value
                FLD8 = Rs1.Fields("PRODES").Value
                FLD9 = ""
                Printer.CurrentX = FldChr1 + FldLen1 - g.MeasureString(FLD1, XFont).Width * 15
                Printer.CurrentY = CY + 10
                Printer.Print(FLD1)
                Printer.CurrentX = FldChr2
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD2)
                Printer.CurrentX = FldChr3
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD3)
                Printer.CurrentX = FldChr4 + FldLen4 - g.MeasureString(FLD4, XFont).Width * 15 - 25
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD4)
                Printer.CurrentX = FldChr5
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD5)
                Printer.CurrentX = FldChr6
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD6)
                Printer.CurrentX = FldChr7
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD7)
                Printer.CurrentX = FldChr8
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD8)
                Printer.CurrentX = FldChr9
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD9)
                ' Each row in this branch also gets its own bottom rule across FldPnt1 to FldPnt9.
                Printer.DrawWidth = 2
                Printer.Line(FldPnt1, CY + LINH, FldPnt9, CY + LINH)
                ' As in the priced MTIT "2" branch, Rect is not incremented here. Only CY and
                ' PAGEREST move, by one row.
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            End If
        End If
    End Sub
End Class
