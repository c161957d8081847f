' Prints the table rows for one item onto Printer, taking its data from the current record of
' ProSinMdl01.Rs1. Each row gets vertical column rules and ten text columns FLD1–FLD10: a record
' number, one or two chosen reference numbers, a line of description, and on the item's last
' numeric row the outstanding quantity, unit, ExpTableStru.MDLR, unit price and amount. With MTIT
' "1" one call loops over all TtlLin rows; with MTIT "2" it prints only the row already held in
' xxi. The layout depends on form-level state that the caller must set first: TtlLin (rows for the
' item), BndLin (trailing brand/model rows), CY and LINH (vertical position and row height), and
' PAGTRN. The method also updates CY, PAGEREST, SAMT and the FLD fields, and with MTIT "1" it
' updates Rect.
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports ADODB

Partial Public Class ExpBackOdr
    Inherits System.Windows.Forms.Form

#Region "CREAR TXT"
    Sub FldKindNoShip()
        ' XFont is used only to measure text with g for right alignment. Printer's own font is set
        ' separately, so both must keep the same face and size (FONTSZ), or the right-aligned
        ' columns will not end at their edges.
        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        Printer.FontName = "TIMES NEW ROMAN"

        ' Mode "1" draws every row of the item in one call. Because the FLD fields are shared and
        ' never cleared between iterations, each row either overwrites them or prints what the
        ' previous row left.
        If MTIT = "1" Then
            ' The old LINH is used here, before it is reset to 300 below. This moves CY past the
            ' row printed earlier. For example, CY 5000 with a previous LINH of 400 gives CY 5400,
            ' the top of the first new row.
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY + LINH
            CY = Printer.CurrentY
            LINH = 300

            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontSize = FONTSZ
            Printer.FontBold = False

            ' Rows are numbered from 1 to TtlLin. If TtlLin is 0 or less, the loop body never runs
            ' and nothing is printed in this mode.
            For xxi = 1 To TtlLin
                ' The outer borders at FldPnt1 and FldPnt8 are drawn at width 4 and the inner
                ' separators at width 2. Each segment spans only this row's height, from CY to CY
                ' + LINH, so the segments join into continuous column lines as rows stack.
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

                'Cantidad
                If OptDci0.Checked = True Then
                    ' The unit price is first rounded to the selected number of decimals, then
                    ' multiplied by the outstanding quantity QTY − TSHQTY, so the amount matches
                    ' the printed price. For example, with QUP 2.46 and OptDci1 the price becomes
                    ' 2.5; with QTY 10 and TSHQTY 4 that gives 2.5 × 6 = 15, printed as "15.00".
                    ' SAMT is recomputed on every row, although it is printed only on the row that
                    ' carries the numbers.
                    SAMT = CDbl(Format(ProSinMdl01.Rs1.Fields("QUP").Value, "#########0")) * (ProSinMdl01.Rs1.Fields("QTY").Value - ProSinMdl01.Rs1.Fields("TSHQTY").Value)
                ElseIf OptDci1.Checked = True Then
                    SAMT = CDbl(Format(ProSinMdl01.Rs1.Fields("QUP").Value, "#######0.0")) * (ProSinMdl01.Rs1.Fields("QTY").Value - ProSinMdl01.Rs1.Fields("TSHQTY").Value)
                ElseIf OptDci3.Checked = True Then
                    SAMT = CDbl(Format(ProSinMdl01.Rs1.Fields("QUP").Value, "#####0.000")) * (ProSinMdl01.Rs1.Fields("QTY").Value - ProSinMdl01.Rs1.Fields("TSHQTY").Value)
                ElseIf OptDci4.Checked = True Then
                    SAMT = CDbl(Format(ProSinMdl01.Rs1.Fields("QUP").Value, "####0.0000")) * (ProSinMdl01.Rs1.Fields("QTY").Value - ProSinMdl01.Rs1.Fields("TSHQTY").Value)
                Else
                    ' When none of the other decimal options is checked, two decimals are used,
                    ' here and in every later price branch.
                    SAMT = CDbl(Format(ProSinMdl01.Rs1.Fields("QUP").Value, "######0.00")) * (ProSinMdl01.Rs1.Fields("QTY").Value - ProSinMdl01.Rs1.Fields("TSHQTY").Value)
                End If

                ' Only the first row gets the record number, the reference numbers and the first
                ' description line. Later rows clear FLD1–FLD3 themselves.
                If xxi = 1 Then
                    ' OptIndex1 selects CSREC instead of ITMREC. The "####" pattern has no 0
                    ' placeholder, so a value of 0 prints as an empty string and only the "."
                    ' remains.
                    If OptIndex1.Checked = True Then
                        'Llenar Campos 7,2
                        FLD1 = Format(ProSinMdl01.Rs1.Fields("CSREC").Value, "####") + "."
                    Else
                        FLD1 = Format(ProSinMdl01.Rs1.Fields("ITMREC").Value, "####") + "."
                    End If

                    ' OptNbr10 leaves both number columns blank. OptNbr1–OptNbr4 fill FLD2 from
                    ' one column. OptNbr5–OptNbr9 fill both FLD2 and FLD3, with OptNbr7 and
                    ' OptNbr8 choosing the same pair. If no option is checked, NBR alone is used.
                    If OptNbr10.Checked = True Then
                        FLD2 = ""
                        FLD3 = ""
                    ElseIf OptNbr1.Checked = True Then
                        FLD2 = ProSinMdl01.Rs1.Fields("OURNBR").Value
                        FLD3 = ""
                    ElseIf OptNbr2.Checked = True Then
                        FLD2 = ProSinMdl01.Rs1.Fields("FCTYNBR").Value
                        FLD3 = ""
                    ElseIf OptNbr3.Checked = True Then
                        FLD2 = ProSinMdl01.Rs1.Fields("NBR").Value
                        FLD3 = ""
                    ElseIf OptNbr4.Checked = True Then
                        FLD2 = ProSinMdl01.Rs1.Fields("PINBR").Value
                        FLD3 = ""
                    ElseIf OptNbr5.Checked = True Then
                        FLD2 = ProSinMdl01.Rs1.Fields("NBR").Value
                        FLD3 = ProSinMdl01.Rs1.Fields("OURNBR").Value
                    ElseIf OptNbr6.Checked = True Then
                        FLD2 = ProSinMdl01.Rs1.Fields("NBR").Value
                        FLD3 = ProSinMdl01.Rs1.Fields("FCTYNBR").Value
                    ElseIf OptNbr7.Checked = True Then
                        FLD2 = ProSinMdl01.Rs1.Fields("NBR").Value
                        FLD3 = ProSinMdl01.Rs1.Fields("PINBR").Value
                    ElseIf OptNbr8.Checked = True Then
                        FLD2 = ProSinMdl01.Rs1.Fields("NBR").Value
                        FLD3 = ProSinMdl01.Rs1.Fields("PINBR").Value
                    ElseIf OptNbr9.Checked = True Then
                        FLD2 = ProSinMdl01.Rs1.Fields("PINBR").Value
                        FLD3 = ProSinMdl01.Rs1.Fields("FCTYNBR").Value
                    Else
                        FLD2 = ProSinMdl01.Rs1.Fields("NBR").Value
                        FLD3 = ""
                    End If
                    ' OptDes1 selects the DESP description family instead of DES. The same choice
                    ' builds the numbered column names for the later rows, so that family must
                    ' have a column for every row up to TtlLin.
                    If OptDes1.Checked = True Then
                        FLD4 = ProSinMdl01.Rs1.Fields("DESP1").Value
                    Else
                        FLD4 = ProSinMdl01.Rs1.Fields("DES1").Value
                    End If
                    ' A single-row item carries its quantity, unit, MDLR, price and amount on row
                    ' 1. Otherwise those columns stay blank here and are filled on a later row.
                    ' FLD7 and FLD9 become six spaces rather than empty strings.
                    If TtlLin <= 1 Then
                        FLD5 = Format(ProSinMdl01.Rs1.Fields("QTY").Value - ProSinMdl01.Rs1.Fields("TSHQTY").Value, "#######")
                        FLD6 = ProSinMdl01.Rs1.Fields("UNIT").Value
                        FLD7 = ExpTableStru.MDLR
                        If OptDci0.Checked = True Then
                            ' Unlike the "#########0" pattern used for SAMT, this pattern has no 0
                            ' placeholder, so a zero price prints as blank when OptDci0 is
                            ' checked.
                            FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "##########")
                        ElseIf OptDci1.Checked = True Then
                            FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "#######0.0")
                        ElseIf OptDci3.Checked = True Then
                            FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "#####0.000")
                        ElseIf OptDci4.Checked = True Then
                            FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "####0.0000")
                        Else
                            FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "######0.00")
                        End If
                        FLD9 = ExpTableStru.MDLR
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
                'Continua la descripcion
                If BndLin = 0 Then
                    ' With no trailing brand rows, TtlLin − BndLin equals TtlLin, so rows 2
                    ' through TtlLin are description continuation rows, and the last of them
                    ' carries the numbers.
                    If xxi > 1 And xxi <= TtlLin - BndLin Then
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""
                        If OptDes1.Checked = True Then
                            ' The column name is built from the row number. Row 3 reads "DES3" (or
                            ' "DESP3"), and row 12 reads "DES12", because "##" adds no padding.
                            DESVAR1 = "DESP" & Format(xxi, "##")
                        Else
                            DESVAR1 = "DES" & Format(xxi, "##")
                        End If

                        ' If the column is null or blank, none of the FLD fields is reassigned.
                        ' This row then prints whatever the previous row left in them.
                        If Not IsDBNull(ProSinMdl01.Rs1.Fields(DESVAR1).Value) And Trim(ProSinMdl01.Rs1.Fields(DESVAR1).Value) <> "" Then
                            ' Rows before the last print only description text. The last row (xxi
                            ' = TtlLin) also prints the quantity, unit, MDLR, price and amount.
                            If xxi < TtlLin Then
                                FLD4 = ProSinMdl01.Rs1.Fields(DESVAR1).Value
                                FLD5 = ""
                                FLD6 = ""
                                FLD7 = Space(6)
                                FLD8 = ""
                                FLD9 = Space(6)
                                FLD10 = ""
                            Else
                                FLD4 = ProSinMdl01.Rs1.Fields(DESVAR1).Value
                                FLD5 = Format(ProSinMdl01.Rs1.Fields("QTY").Value - ProSinMdl01.Rs1.Fields("TSHQTY").Value, "#######")
                                FLD6 = ProSinMdl01.Rs1.Fields("UNIT").Value
                                FLD7 = ExpTableStru.MDLR
                                If OptDci0.Checked = True Then
                                    FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "##########")
                                ElseIf OptDci1.Checked = True Then
                                    FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "#######0.0")
                                ElseIf OptDci3.Checked = True Then
                                    FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "#####0.000")
                                ElseIf OptDci4.Checked = True Then
                                    FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "####0.0000")
                                Else
                                    FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "######0.00")
                                End If
                                FLD9 = ExpTableStru.MDLR
                                FLD10 = Format(SAMT, "######0.00")
                            End If
                        End If
                    End If
                Else
                    ' When BndLin is above 0, description rows never carry the numbers. Those go
                    ' on the trailing brand rows instead. In this mode FLD7 and FLD9 are emptied
                    ' here rather than padded with spaces.
                    If xxi > 1 And xxi <= TtlLin - BndLin Then
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""
                        If OptDes1.Checked = True Then
                            DESVAR1 = "DESP" & Format(xxi, "##")
                        Else
                            DESVAR1 = "DES" & Format(xxi, "##")
                        End If

                        If Not IsDBNull(ProSinMdl01.Rs1.Fields(DESVAR1).Value) And Trim(ProSinMdl01.Rs1.Fields(DESVAR1).Value) <> "" Then
                            FLD4 = ProSinMdl01.Rs1.Fields(DESVAR1).Value
                            FLD5 = ""
                            FLD6 = ""
                            FLD7 = ""
                            FLD8 = ""
                            FLD9 = ""
                            FLD10 = ""
                        End If
                    End If

                    ' The last BndLin rows hold the brand, model and year. For example, with
                    ' TtlLin 5 and BndLin 2: row 1 is the header, rows 2 and 3 are DES2 and DES3,
                    ' row 4 is BRAND MODELA, and row 5 is MODELB YEA with the numbers.
                    If xxi > TtlLin - BndLin Then
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""
                        If xxi = TtlLin - BndLin + 1 Then
                            ' With a single trailing row, all four of brand, models and year share
                            ' one line, and that line also carries the numbers.
                            If BndLin = 1 Then
                                FLD4 = Trim(ProSinMdl01.Rs1.Fields("BRAND").Value) & " " & Trim(ProSinMdl01.Rs1.Fields("MODELA").Value) & " " & Trim(ProSinMdl01.Rs1.Fields("MODELB").Value) & " " & Trim(ProSinMdl01.Rs1.Fields("YEA").Value)
                                FLD5 = Format(ProSinMdl01.Rs1.Fields("QTY").Value - ProSinMdl01.Rs1.Fields("TSHQTY").Value, "#######")
                                FLD6 = ProSinMdl01.Rs1.Fields("UNIT").Value
                                FLD7 = ExpTableStru.MDLR
                                If OptDci0.Checked = True Then
                                    FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "##########")
                                ElseIf OptDci1.Checked = True Then
                                    FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "#######0.0")
                                ElseIf OptDci3.Checked = True Then
                                    FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "#####0.000")
                                ElseIf OptDci4.Checked = True Then
                                    FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "####0.0000")
                                Else
                                    FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "######0.00")
                                End If
                                FLD9 = ExpTableStru.MDLR
                                FLD10 = Format(SAMT, "######0.00")
                            End If
                            ' With two trailing rows, the first shows only BRAND and MODELA.
                            ' FLD5–FLD10 are not set in this branch, so they keep the values the
                            ' previous row left. With BndLin above 2, rows past the second
                            ' trailing row get no new values at all.
                            If BndLin = 2 Then
                                FLD4 = Trim(ProSinMdl01.Rs1.Fields("BRAND").Value) & " " & Trim(ProSinMdl01.Rs1.Fields("MODELA").Value)
                            End If
                        End If
                        ' This matches the second trailing row for any BndLin of 2 or more. It
                        ' prints MODELB and YEA together with the quantity, unit, MDLR, price and
                        ' amount.
                        If xxi = TtlLin - BndLin + 2 Then
                            FLD4 = Trim(ProSinMdl01.Rs1.Fields("MODELB").Value) & " " & Trim(ProSinMdl01.Rs1.Fields("YEA").Value)
                            FLD5 = Format(ProSinMdl01.Rs1.Fields("QTY").Value - ProSinMdl01.Rs1.Fields("TSHQTY").Value, "#######")
                            FLD6 = ProSinMdl01.Rs1.Fields("UNIT").Value
                            FLD7 = ExpTableStru.MDLR
                            If OptDci0.Checked = True Then
                                FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "##########")
                            ElseIf OptDci1.Checked = True Then
                                FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "#######0.0")
                            ElseIf OptDci3.Checked = True Then
                                FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "#####0.000")
                            ElseIf OptDci4.Checked = True Then
                                FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "####0.0000")
                            Else
                                FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "######0.00")
                            End If
                            FLD9 = ExpTableStru.MDLR
                            FLD10 = Format(SAMT, "######0.00")
                        End If
                    End If
                End If

                ' Right-aligns FLD1. The measured width is multiplied by 15 to bring it into
                ' Printer coordinates, then subtracted from the column's right edge, FldChr1 +
                ' FldLen1. For example, a start of 1000, a length of 800 and a width of 40 give X
                ' = 1800 − 600 = 1200, so the text ends at 1800. The +10 on CurrentY drops the
                ' text just below the row's top.
                Printer.CurrentX = FldChr1 + FldLen1 - (g.MeasureString(FLD1, XFont).Width * 15)
                Printer.CurrentY = CY + 10
                Printer.Print(FLD1)

                ' FLD2, FLD3, FLD4, FLD6, FLD7 and FLD9 are left-aligned at their column starts.
                ' FLD1, FLD5, FLD8 and FLD10 are right-aligned.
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

                ' The quantity is right-aligned like FLD1 but ends 25 units short of the column
                ' edge, FldChr5 + FldLen5.
                Printer.CurrentX = FldChr5 + FldLen5 - (g.MeasureString(FLD5, XFont).Width * 15) - 25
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

                ' The right edge of the price column is FldChr8 + FldLen7, so changing FldLen7
                ' moves where the price ends.
                Printer.CurrentX = FldChr8 + FldLen7 - (g.MeasureString(FLD8, XFont).Width * 15)
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD8)

                Printer.CurrentX = FldChr9
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD9)

                ' The right edge of the amount column is FldChr10 + FldLen8.
                Printer.CurrentX = FldChr10 + FldLen8 - (g.MeasureString(FLD10, XFont).Width * 15)
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD10)

                ' Rect counts printed rows, but only in this mode. PAGEREST shrinks by one row
                ' height, and CY moves down so the next iteration draws beneath this row.
                Rect = Rect + 1
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            Next
        End If

        ' Mode "2" prints one row, the one numbered by the current xxi. The column rules and field
        ' selection mirror mode "1". Differences: it adds the PAGTRN gate on FLD7 and FLD9 and a
        ' closing rule on the last row, and it does not touch Rect.
        If MTIT = "2" Then
            ' Only CurrentY moves here. CY itself is unchanged, so this row is drawn starting at
            ' the current CY. The previous row's advance of CY is what positions it.
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY + LINH
            LINH = 300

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

            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontSize = FONTSZ
            Printer.FontBold = False

            'Cantidad
            If OptDci0.Checked = True Then
                ' This is the same rounded-price × outstanding-quantity calculation as in mode
                ' "1". It is computed for every row, although only the row carrying the numbers
                ' prints it.
                SAMT = CDbl(Format(ProSinMdl01.Rs1.Fields("QUP").Value, "#########0")) * (ProSinMdl01.Rs1.Fields("QTY").Value - ProSinMdl01.Rs1.Fields("TSHQTY").Value)
            ElseIf OptDci1.Checked = True Then
                SAMT = CDbl(Format(ProSinMdl01.Rs1.Fields("QUP").Value, "#######0.0")) * (ProSinMdl01.Rs1.Fields("QTY").Value - ProSinMdl01.Rs1.Fields("TSHQTY").Value)
            ElseIf OptDci3.Checked = True Then
                SAMT = CDbl(Format(ProSinMdl01.Rs1.Fields("QUP").Value, "#####0.000")) * (ProSinMdl01.Rs1.Fields("QTY").Value - ProSinMdl01.Rs1.Fields("TSHQTY").Value)
            ElseIf OptDci4.Checked = True Then
                SAMT = CDbl(Format(ProSinMdl01.Rs1.Fields("QUP").Value, "####0.0000")) * (ProSinMdl01.Rs1.Fields("QTY").Value - ProSinMdl01.Rs1.Fields("TSHQTY").Value)
            Else
                SAMT = CDbl(Format(ProSinMdl01.Rs1.Fields("QUP").Value, "######0.00")) * (ProSinMdl01.Rs1.Fields("QTY").Value - ProSinMdl01.Rs1.Fields("TSHQTY").Value)
            End If

            ' xxi is not set in this method in mode "2", so the caller must give it a value from 1
            ' to TtlLin before calling.
            If xxi = 1 Then
                If OptIndex1.Checked = True Then
                    'Llenar Campos 7,2
                    FLD1 = Format(ProSinMdl01.Rs1.Fields("CSREC").Value, "####") + "."
                Else
                    FLD1 = Format(ProSinMdl01.Rs1.Fields("ITMREC").Value, "####") + "."
                End If

                If OptNbr10.Checked = True Then
                    FLD2 = ""
                    FLD3 = ""
                ElseIf OptNbr1.Checked = True Then
                    FLD2 = ProSinMdl01.Rs1.Fields("OURNBR").Value
                    FLD3 = ""
                ElseIf OptNbr2.Checked = True Then
                    FLD2 = ProSinMdl01.Rs1.Fields("FCTYNBR").Value
                    FLD3 = ""
                ElseIf OptNbr3.Checked = True Then
                    FLD2 = ProSinMdl01.Rs1.Fields("NBR").Value
                    FLD3 = ""
                ElseIf OptNbr4.Checked = True Then
                    FLD2 = ProSinMdl01.Rs1.Fields("PINBR").Value
                    FLD3 = ""
                ElseIf OptNbr5.Checked = True Then
                    FLD2 = ProSinMdl01.Rs1.Fields("NBR").Value
                    FLD3 = ProSinMdl01.Rs1.Fields("OURNBR").Value
                ElseIf OptNbr6.Checked = True Then
                    FLD2 = ProSinMdl01.Rs1.Fields("NBR").Value
                    FLD3 = ProSinMdl01.Rs1.Fields("FCTYNBR").Value
                ElseIf OptNbr7.Checked = True Then
                    FLD2 = ProSinMdl01.Rs1.Fields("NBR").Value
                    FLD3 = ProSinMdl01.Rs1.Fields("PINBR").Value
                ElseIf OptNbr8.Checked = True Then
                    FLD2 = ProSinMdl01.Rs1.Fields("NBR").Value
                    FLD3 = ProSinMdl01.Rs1.Fields("PINBR").Value
                ElseIf OptNbr9.Checked = True Then
                    FLD2 = ProSinMdl01.Rs1.Fields("PINBR").Value
                    FLD3 = ProSinMdl01.Rs1.Fields("FCTYNBR").Value
                Else
                    FLD2 = ProSinMdl01.Rs1.Fields("NBR").Value
                    FLD3 = ""
                End If
                If OptDes1.Checked = True Then
                    FLD4 = ProSinMdl01.Rs1.Fields("DESP1").Value
                Else
                    FLD4 = ProSinMdl01.Rs1.Fields("DES1").Value
                End If
                ' With a one-row item, row 1 carries all the numeric columns. Otherwise they start
                ' blank with six-space MDLR slots.
                If TtlLin <= 1 Then
                    FLD5 = Format(ProSinMdl01.Rs1.Fields("QTY").Value - ProSinMdl01.Rs1.Fields("TSHQTY").Value, "#######")
                    FLD6 = ProSinMdl01.Rs1.Fields("UNIT").Value
                    FLD7 = ExpTableStru.MDLR
                    If OptDci0.Checked = True Then
                        FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "##########")
                    ElseIf OptDci1.Checked = True Then
                        FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "#######0.0")
                    ElseIf OptDci3.Checked = True Then
                        FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "#####0.000")
                    ElseIf OptDci4.Checked = True Then
                        FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "####0.0000")
                    Else
                        FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "######0.00")
                    End If
                    FLD9 = ExpTableStru.MDLR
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
            'Continua la descripcion
            If BndLin = 0 Then
                ' This is the same continuation logic as mode "1": with no brand rows, rows 2
                ' through TtlLin show DESn or DESPn, and only row TtlLin also shows the numbers.
                If xxi > 1 And xxi <= TtlLin - BndLin Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    If OptDes1.Checked = True Then
                        DESVAR1 = "DESP" & Format(xxi, "##")
                    Else
                        DESVAR1 = "DES" & Format(xxi, "##")
                    End If

                    If Not IsDBNull(ProSinMdl01.Rs1.Fields(DESVAR1).Value) And Trim(ProSinMdl01.Rs1.Fields(DESVAR1).Value) <> "" Then
                        If xxi < TtlLin Then
                            FLD4 = ProSinMdl01.Rs1.Fields(DESVAR1).Value
                            FLD5 = ""
                            FLD6 = ""
                            FLD7 = Space(6)
                            FLD8 = ""
                            FLD9 = Space(6)
                            FLD10 = ""
                        Else
                            FLD4 = ProSinMdl01.Rs1.Fields(DESVAR1).Value
                            FLD5 = Format(ProSinMdl01.Rs1.Fields("QTY").Value - ProSinMdl01.Rs1.Fields("TSHQTY").Value, "#######")
                            FLD6 = ProSinMdl01.Rs1.Fields("UNIT").Value
                            FLD7 = ExpTableStru.MDLR
                            If OptDci0.Checked = True Then
                                FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "##########")
                            ElseIf OptDci1.Checked = True Then
                                FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "#######0.0")
                            ElseIf OptDci3.Checked = True Then
                                FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "#####0.000")
                            ElseIf OptDci4.Checked = True Then
                                FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "####0.0000")
                            Else
                                FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "######0.00")
                            End If
                            FLD9 = ExpTableStru.MDLR
                            FLD10 = Format(SAMT, "######0.00")
                        End If
                    End If
                End If
            Else
                ' Description rows before the trailing brand rows. Here FLD7 and FLD9 get six
                ' spaces, matching the padding used on row 1.
                If xxi > 1 And xxi <= TtlLin - BndLin Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    If OptDes1.Checked = True Then
                        DESVAR1 = "DESP" & Format(xxi, "##")
                    Else
                        DESVAR1 = "DES" & Format(xxi, "##")
                    End If

                    If Not IsDBNull(ProSinMdl01.Rs1.Fields(DESVAR1).Value) And Trim(ProSinMdl01.Rs1.Fields(DESVAR1).Value) <> "" Then
                        FLD4 = ProSinMdl01.Rs1.Fields(DESVAR1).Value
                        FLD5 = ""
                        FLD6 = ""
                        FLD7 = Space(6)
                        FLD8 = ""
                        FLD9 = Space(6)
                        FLD10 = ""
                    End If
                End If

                ' Trailing rows past TtlLin − BndLin show the brand data. BndLin 1 puts everything
                ' on one row; BndLin 2 splits it into BRAND MODELA, then MODELB YEA with the
                ' numbers.
                If xxi > TtlLin - BndLin Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    If xxi = TtlLin - BndLin + 1 Then
                        If BndLin = 1 Then
                            FLD4 = Trim(ProSinMdl01.Rs1.Fields("BRAND").Value) & " " & Trim(ProSinMdl01.Rs1.Fields("MODELA").Value) & " " & Trim(ProSinMdl01.Rs1.Fields("MODELB").Value) & " " & Trim(ProSinMdl01.Rs1.Fields("YEA").Value)
                            FLD5 = Format(ProSinMdl01.Rs1.Fields("QTY").Value - ProSinMdl01.Rs1.Fields("TSHQTY").Value, "#######")
                            FLD6 = ProSinMdl01.Rs1.Fields("UNIT").Value
                            FLD7 = ExpTableStru.MDLR
                            If OptDci0.Checked = True Then
                                FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "##########")
                            ElseIf OptDci1.Checked = True Then
                                FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "#######0.0")
                            ElseIf OptDci3.Checked = True Then
                                FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "#####0.000")
                            ElseIf OptDci4.Checked = True Then
                                FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "####0.0000")
                            Else
                                FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "######0.00")
                            End If
                            FLD9 = ExpTableStru.MDLR
                            FLD10 = Format(SAMT, "######0.00")
                        End If
                        If BndLin = 2 Then
                            FLD4 = Trim(ProSinMdl01.Rs1.Fields("BRAND").Value) & " " & Trim(ProSinMdl01.Rs1.Fields("MODELA").Value)
                        End If
                    End If
                    If xxi = TtlLin - BndLin + 2 Then
                        FLD4 = Trim(ProSinMdl01.Rs1.Fields("MODELB").Value) & " " & Trim(ProSinMdl01.Rs1.Fields("YEA").Value)
                        FLD5 = Format(ProSinMdl01.Rs1.Fields("QTY").Value - ProSinMdl01.Rs1.Fields("TSHQTY").Value, "#######")
                        FLD6 = ProSinMdl01.Rs1.Fields("UNIT").Value
                        FLD7 = ExpTableStru.MDLR
                        If OptDci0.Checked = True Then
                            FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "##########")
                        ElseIf OptDci1.Checked = True Then
                            FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "#######0.0")
                        ElseIf OptDci3.Checked = True Then
                            FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "#####0.000")
                        ElseIf OptDci4.Checked = True Then
                            FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "####0.0000")
                        Else
                            FLD8 = Format(ProSinMdl01.Rs1.Fields("QUP").Value, "######0.00")
                        End If
                        FLD9 = ExpTableStru.MDLR
                        FLD10 = Format(SAMT, "######0.00")
                    End If
                End If
            End If

            ' Right-aligns the record number so its final "." ends at FldChr1 + FldLen1. The other
            ' columns follow the same pattern as in mode "1".
            Printer.CurrentX = FldChr1 + FldLen1 - (g.MeasureString(FLD1, XFont).Width * 15)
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

            Printer.CurrentX = FldChr5 + FldLen5 - (g.MeasureString(FLD5, XFont).Width * 15) - 25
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
            ' FLD7 is printed only while PAGTRN is "Y". Otherwise six spaces are printed in its
            ' place.
            If PAGTRN = "Y" Then
                Printer.Print(FLD7)
            Else
                Printer.Print(Space(6))
            End If

            Printer.CurrentX = FldChr8 + FldLen7 - (g.MeasureString(FLD8, XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD8)

            Printer.CurrentX = FldChr9
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            ' FLD9 uses the same gate, and PAGTRN is reset to "N" only after FLD9 prints. Both
            ' MDLR columns therefore appear on the first row printed after PAGTRN becomes "Y", and
            ' later rows show blanks until PAGTRN is set to "Y" again.
            If PAGTRN = "Y" Then
                Printer.Print(FLD9)
                PAGTRN = "N"
            Else
                Printer.Print(Space(6))
            End If

            Printer.CurrentX = FldChr10 + FldLen8 - (g.MeasureString(FLD10, XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD10)

            ' On the item's last row, a horizontal rule from FldPnt1 to FldPnt8 is drawn at the
            ' row's bottom edge. It closes the item's block under the vertical rules.
            If xxi = TtlLin Then
                Printer.DrawWidth = 2
                Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH)
            End If

            ' The space the row used is reduced from PAGEREST, and CY advances by LINH, so the
            ' next call for row xxi + 1 starts right below.
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        End If

    End Sub

#End Region


End Class
