' Builds the rows for the current record of the ADO recordset Rs1 and writes them into the Excel
' sheet reached through oXL, in columns A to K. Each row is first assembled in the shared fields
' FLD1 to FLD11. Their content depends on the form's option buttons and on where the row sits
' among the record's TtlLin lines and its last BndLin brand lines. The row is then formatted and
' stored cell by cell. MTIT chooses between writing every line in one loop and writing only the
' line numbered by xxi. Rs1, TtlLin, BndLin, LINH, FONTSZ, MDLR and RowTrn are read as set
' outside, and the code advances RowTrn, lowers PAGEREST and may clear PAGTRN, all of which live
' outside the method.
Imports ADODB
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class ExpBackOdr
    Inherits Form

    ''' <summary>
    ''' Writes one export order item into the open workbook, one sheet row per text line, in columns
    ''' A to K. Index, reference numbers and the first description go on the item's first row.
    ''' Quantity, unit, price, amount and supplier go on its last row (xxi = TtlLin). The position
    ''' comes from RowTrn and the page state from Rect, Pag, PAGTRN and PAGEREST, all held outside
    ''' this method.
    ''' </summary>
    Public Sub ExcelFldKindNoShipCstm()
        ' FONTNME is the font name applied to every cell written below, and FONTSZ, set outside
        ' this method, gives the size.
        FONTNME = "TIMES NEW ROMAN"
        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        ' "1" writes all TtlLin rows of the item in one pass. "2" writes a single row for whatever
        ' xxi already holds. Any other value writes nothing.
        If MTIT = "1" Then
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            ' xxi runs from 1 to TtlLin and is the row number inside the item; every branch below
            ' depends on it. If TtlLin is 0 or less, the loop does not run and no row is written.
            For xxi = 1 To TtlLin
                ' The tests run in a fixed order and the first checked option wins, so each pass
                ' assigns SAMT from exactly one of these five formulas. The open quantity is
                ' recomputed from QTY and TSHQTY every time.
                If OptDci0.Checked = True Then
                    ' The unit price is first rounded to the chosen decimals and only then
                    ' multiplied by the open quantity (QTY minus TSHQTY). This keeps the amount
                    ' equal to the price the sheet shows times the quantity. Example: QUP 12.346
                    ' at two decimals becomes 12.35, and 12.35 × 60 gives 741.00 rather than
                    ' 740.76. With no decimals, a price below 0.5 rounds to 0.
                    SAMT = CDbl(Format(Rs1.Fields("QUP").Value, "#########0")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                Else
                    If OptDci1.Checked = True Then
                        ' With one decimal, QUP 2.46 is formatted as "2.5", and CDbl turns that
                        ' back into 2.5, so an open quantity of 4 gives SAMT 10. Format and CDbl
                        ' both follow the current culture, so they agree on the decimal separator.
                        SAMT = CDbl(Format(Rs1.Fields("QUP").Value, "#######0.0")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                    Else
                        If OptDci3.Checked = True Then
                            ' With three decimals, QUP 1.2346 becomes 1.235 before the
                            ' multiplication, so 10 open units give 12.35.
                            SAMT = CDbl(Format(Rs1.Fields("QUP").Value, "#####0.000")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                        Else
                            If OptDci4.Checked = True Then
                                ' With four decimals, QUP 0.12346 becomes 0.1235, so 100 open
                                ' units give 12.35.
                                SAMT = CDbl(Format(Rs1.Fields("QUP").Value, "####0.0000")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                            Else
                                ' Only OptDci0, OptDci1, OptDci3 and OptDci4 are tested. Any other
                                ' state falls back to two decimals, and the same fallback is used
                                ' for FLD8 and for the H column number format.
                                SAMT = CDbl(Format(Rs1.Fields("QUP").Value, "######0.00")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                            End If
                        End If
                    End If
                End If
                ' The first row sets the item's identifying fields. Later rows overwrite FLD1 to
                ' FLD3 with blanks so that these appear only once per item.
                If xxi = 1 Then
                    ' OptIndex1 takes the running number from CSREC, and any other state of it
                    ' falls back to ITMREC.
                    If OptIndex1.Checked = True Then
                        ' "####" prints no leading zeros and adds a trailing dot. For example, 12
                        ' becomes "12.", and 0 becomes just "." because "#" prints nothing for
                        ' zero.
                        FLD1 = Format(Rs1.Fields("CSREC").Value, "####") & "."
                    Else
                        FLD1 = Format(Rs1.Fields("ITMREC").Value, "####") & "."
                    End If
                    ' Picks which reference columns fill B and C. OptNbr10 leaves both blank, the
                    ' single options fill only B, the paired options fill B and C, and the
                    ' fallback puts NBR in B.
                    If OptNbr10.Checked = True Then
                        FLD2 = ""
                        FLD3 = ""
                    Else
                        If OptNbr1.Checked = True Then
                            ' Reference values are copied from the record as they are, with no
                            ' formatting or trimming.
                            FLD2 = Rs1.Fields("OURNBR").Value
                            FLD3 = ""
                        Else
                            If OptNbr2.Checked = True Then
                                FLD2 = Rs1.Fields("FCTYNBR").Value
                                FLD3 = ""
                            Else
                                If OptNbr3.Checked = True Then
                                    FLD2 = Rs1.Fields("NBR").Value
                                    FLD3 = ""
                                Else
                                    If OptNbr4.Checked = True Then
                                        FLD2 = Rs1.Fields("PINBR").Value
                                        FLD3 = ""
                                    Else
                                        If OptNbr5.Checked = True Then
                                            FLD2 = Rs1.Fields("NBR").Value
                                            FLD3 = Rs1.Fields("OURNBR").Value
                                        Else
                                            If OptNbr6.Checked = True Then
                                                FLD2 = Rs1.Fields("NBR").Value
                                                FLD3 = Rs1.Fields("FCTYNBR").Value
                                            Else
                                                If OptNbr7.Checked = True Then
                                                    FLD2 = Rs1.Fields("NBR").Value
                                                    FLD3 = Rs1.Fields("PINBR").Value
                                                Else
                                                    ' OptNbr8 gives the same NBR and PINBR pair as
                                                    ' OptNbr7, so both options produce identical B and C
                                                    ' cells.
                                                    If OptNbr8.Checked = True Then
                                                        FLD2 = Rs1.Fields("NBR").Value
                                                        FLD3 = Rs1.Fields("PINBR").Value
                                                    Else
                                                        If OptNbr9.Checked = True Then
                                                            ' OptNbr9 is the only pair that does not start with
                                                            ' NBR: PINBR goes to B and FCTYNBR to C.
                                                            FLD2 = Rs1.Fields("PINBR").Value
                                                            FLD3 = Rs1.Fields("FCTYNBR").Value
                                                        Else
                                                            ' This is reached only when none of OptNbr1 to
                                                            ' OptNbr10 is checked. B then shows NBR and C is
                                                            ' empty, the same result as OptNbr3.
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
                    ' The description series chosen here (DESP or DES) must match the prefix used
                    ' for the later rows, so that all lines of one item come from the same series.
                    If OptDes1.Checked = True Then
                        ' DESP1 or DES1 holds the first text line. Later rows read DESP2, DES2 and
                        ' so on, with names built from xxi.
                        FLD4 = Rs1.Fields("DESP1").Value
                    Else
                        FLD4 = Rs1.Fields("DES1").Value
                    End If
                    ' An item of one row puts everything on that row. Otherwise the price columns
                    ' stay blank until the last row.
                    If TtlLin <= 1 Then
                        ' "#######" prints whole units with no separator, and an open quantity of
                        ' 0 gives an empty cell.
                        FLD5 = Format(Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value, "#######")
                        ' UNIT goes to column F unchanged. MDLR, set outside this method, is the
                        ' text for both G and I.
                        FLD6 = Rs1.Fields("UNIT").Value
                        FLD7 = MDLR
                        If OptDci0.Checked = True Then
                            ' Unlike the SAMT pattern, this one has no 0 placeholder, so a price
                            ' of 0 gives an empty string for column H.
                            FLD8 = Format(Rs1.Fields("QUP").Value, "##########")
                        Else
                            If OptDci1.Checked = True Then
                                FLD8 = Format(Rs1.Fields("QUP").Value, "#######0.0")
                            Else
                                If OptDci3.Checked = True Then
                                    FLD8 = Format(Rs1.Fields("QUP").Value, "#####0.000")
                                Else
                                    If OptDci4.Checked = True Then
                                        FLD8 = Format(Rs1.Fields("QUP").Value, "####0.0000")
                                    Else
                                        FLD8 = Format(Rs1.Fields("QUP").Value, "######0.00")
                                    End If
                                End If
                            End If
                        End If
                        FLD9 = MDLR
                        ' The amount always has two decimals, whatever the price setting. Example:
                        ' a three-decimal price of 1.234 × 7 gives 8.638, shown as "8.64".
                        FLD10 = Format(SAMT, "######0.00")
                        ' FCTY fills column K, but only on the row that carries the price block.
                        FLD11 = Rs1.Fields("FCTY").Value
                    Else
                        FLD5 = ""
                        FLD6 = ""
                        FLD7 = Space(6)
                        FLD8 = ""
                        FLD9 = Space(6)
                        FLD10 = ""
                        FLD11 = ""
                    End If
                End If
                ' With BndLin 0, the bound TtlLin - BndLin equals TtlLin, so every row after the
                ' first reads a description field.
                If BndLin = 0 Then
                    If (xxi > 1) And (xxi) <= (TtlLin - BndLin) Then
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""
                        If OptDes1.Checked = True Then
                            ' Builds the field name from the row number. Row 3 reads DES3 (or
                            ' DESP3), and row 10 reads DES10, because "##" prints no leading zero.
                            DESVAR1 = "DESP" + Format(xxi, "##")
                        Else
                            ' DESVAR1 names the field that is read from Rs1 on the next line. The
                            ' record is therefore expected to have a DES or DESP field for every
                            ' row number up to TtlLin.
                            DESVAR1 = "DES" + Format(xxi, "##")
                        End If
                        ' When the field is null or blank, none of FLD4 to FLD11 is touched, so
                        ' the row is written with whatever the previous row left in them. On the
                        ' last row, this also means no price block is set.
                        If Not IsDBNull(Rs1.Fields(DESVAR1).Value) And Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                            ' Only the last row of the item gets the quantity and price block, so
                            ' every item shows exactly one amount.
                            If xxi < TtlLin Then
                                ' A middle row carries only its text in D. E to K are blanked,
                                ' with six spaces in G and I, as on a multi-row item's first row.
                                FLD4 = Rs1.Fields(DESVAR1).Value
                                FLD5 = ""
                                FLD6 = ""
                                FLD7 = Space(6)
                                FLD8 = ""
                                FLD9 = Space(6)
                                FLD10 = ""
                                FLD11 = ""
                            Else
                                ' The last row adds the price block to its own text and uses the
                                ' SAMT computed at the top of this pass.
                                FLD4 = Rs1.Fields(DESVAR1).Value
                                FLD5 = Format(Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value, "#######")
                                FLD6 = Rs1.Fields("UNIT").Value
                                FLD7 = MDLR
                                If OptDci0.Checked = True Then
                                    FLD8 = Format(Rs1.Fields("QUP").Value, "##########")
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format(Rs1.Fields("QUP").Value, "#######0.0")
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format(Rs1.Fields("QUP").Value, "#####0.000")
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD8 = Format(Rs1.Fields("QUP").Value, "####0.0000")
                                            Else
                                                FLD8 = Format(Rs1.Fields("QUP").Value, "######0.00")
                                            End If
                                        End If
                                    End If
                                End If
                                FLD9 = MDLR
                                FLD10 = Format(SAMT, "######0.00")
                                FLD11 = Rs1.Fields("FCTY").Value
                            End If
                        End If
                    End If
                Else
                    ' With BndLin brand rows, descriptions fill only rows 2 to TtlLin - BndLin.
                    ' The last BndLin rows are kept for the brand and model text.
                    If (xxi > 1) And (xxi) <= (TtlLin - BndLin) Then
                        ' FLD1 to FLD3 are cleared before the description check, so they stay
                        ' blank even when the description turns out to be empty.
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""
                        If OptDes1.Checked = True Then
                            DESVAR1 = "DESP" + Format(xxi, "##")
                        Else
                            DESVAR1 = "DES" + Format(xxi, "##")
                        End If
                        ' Same null-or-blank rule as above: an empty description leaves the FLD
                        ' values of the previous row in place.
                        If Not IsDBNull(Rs1.Fields(DESVAR1).Value) And Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                            FLD4 = Rs1.Fields(DESVAR1).Value
                            FLD5 = ""
                            FLD6 = ""
                            FLD7 = ""
                            FLD8 = ""
                            FLD9 = ""
                            FLD10 = ""
                            FLD11 = ""
                        End If
                    End If
                    ' The brand rows are the last BndLin rows. Example: TtlLin 5 and BndLin 2 give
                    ' row 1 as the header, rows 2 and 3 as descriptions, row 4 as brand and model
                    ' A, and row 5 as model B, year and the price block.
                    If xxi > (TtlLin - BndLin) Then
                        ' Brand rows never show index or reference values, even when a brand row
                        ' is also the item's first row.
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""
                        ' Example: TtlLin 4 with BndLin 1 makes only row 4 match here. With BndLin
                        ' 2, row 3 matches here and row 4 matches the test further down.
                        If xxi = (TtlLin - BndLin) + 1 Then
                            ' Trace with TtlLin 1 and BndLin 1: the first-row block fills FLD1 to
                            ' FLD11. This branch then clears FLD1 to FLD3 and replaces DES1 with
                            ' the brand line. The single row shows brand text and the price block,
                            ' with A, B and C empty.
                            If BndLin = 1 Then
                                ' With one brand row, brand, both models and year share a single
                                ' row. That row is also the item's last row, so it carries the
                                ' price block.
                                FLD4 = Trim(Rs1.Fields("BRAND").Value) & " " & _
                                Trim(Rs1.Fields("MODELA").Value) & " " & _
                                Trim(Rs1.Fields("MODELB").Value) & " " & _
                                Trim(Rs1.Fields("YEA").Value)
                                FLD5 = Format(Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value, "#######")
                                FLD6 = Rs1.Fields("UNIT").Value
                                FLD7 = MDLR
                                If OptDci0.Checked = True Then
                                    FLD8 = Format(Rs1.Fields("QUP").Value, "##########")
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format(Rs1.Fields("QUP").Value, "#######0.0")
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format(Rs1.Fields("QUP").Value, "#####0.000")
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD8 = Format(Rs1.Fields("QUP").Value, "####0.0000")
                                            Else
                                                FLD8 = Format(Rs1.Fields("QUP").Value, "######0.00")
                                            End If
                                        End If
                                    End If
                                End If
                                FLD9 = MDLR
                                FLD10 = Format(SAMT, "######0.00")
                                FLD11 = Rs1.Fields("FCTY").Value
                            End If
                            ' With two brand rows, the first holds only brand and model A. The
                            ' price block waits for the next row.
                            If BndLin = 2 Then
                                ' FLD5 to FLD11 are not set here and keep the previous row's
                                ' values. Trace with TtlLin 2 and BndLin 2: row 1 runs the header
                                ' block first and then this branch. It keeps the blanked price
                                ' fields but loses its index, references and DES1 in favour of
                                ' brand and model A.
                                FLD4 = _
                                Trim(Rs1.Fields("BRAND").Value) & " " & _
                                Trim(Rs1.Fields("MODELA").Value)
                            End If
                        End If
                        ' This is the second brand row, which is also the last row when BndLin is
                        ' 2, so it takes model B, year and the price block.
                        If xxi = (TtlLin - BndLin) + 2 Then
                            ' This test lands on the last row only when BndLin is 2. With BndLin
                            ' 1, it would need xxi equal to TtlLin + 1, which the loop never
                            ' reaches.
                            FLD4 = Trim(Rs1.Fields("MODELB").Value) & " " & _
                            Trim(Rs1.Fields("YEA").Value)
                            FLD5 = Format(Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value, "#######")
                            FLD6 = Rs1.Fields("UNIT").Value
                            FLD7 = MDLR
                            If OptDci0.Checked = True Then
                                FLD8 = Format(Rs1.Fields("QUP").Value, "##########")
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format(Rs1.Fields("QUP").Value, "#######0.0")
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format(Rs1.Fields("QUP").Value, "#####0.000")
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format(Rs1.Fields("QUP").Value, "####0.0000")
                                        Else
                                            FLD8 = Format(Rs1.Fields("QUP").Value, "######0.00")
                                        End If
                                    End If
                                End If
                            End If
                            FLD9 = MDLR
                            FLD10 = Format(SAMT, "######0.00")
                            FLD11 = Rs1.Fields("FCTY").Value
                        End If
                    End If
                End If
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                ' RowTrn is advanced before any cell is written. On entry it must point at the
                ' last row already used, not at the row to fill.
                RowTrn = RowTrn + 1
                ' Cell addresses are a column letter plus RowTrn, for example "A15" when RowTrn
                ' has just become 15.
                Range1 = "A" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                ' Column A gets a left edge and column K a right edge, so the item rows are framed
                ' on both outer sides.
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                ' The bottom edge is drawn only on the item's last row. Each item is closed by a
                ' single line, with no lines between its text rows.
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
                ' RowHeight applies to the whole sheet row, so every column below sets the same
                ' height. That height equals the amount taken off PAGEREST once the row is done.
                oXL.Range(Range1).RowHeight = LINH
                ' Column A receives FLD1, which is empty on every row after the first.
                oXL.Range(Range1).Value = FLD1
                Range1 = "B" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = FLD2
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = FLD3
                ' Column D holds this row's text line: DES or DESP text, or brand, model and year
                ' on the brand rows.
                Range1 = "D" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = FLD4
                Range1 = "E" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
                oXL.Range(Range1).RowHeight = LINH
                ' Column E gets the open quantity only on the row that holds the price block. No
                ' right edge is set for E, G or I, unlike the other columns.
                oXL.Range(Range1).Value = FLD5
                Range1 = "F" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = FLD6
                Range1 = "G" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
                oXL.Range(Range1).RowHeight = LINH
                ' G shows FLD7 only on a row written while PAGTRN is "Y" or while Rect and Pag are
                ' both 1. Any other row gets an empty cell, even if FLD7 holds MDLR. Trace with
                ' Pag 1, Rect 1, PAGTRN not "Y" and TtlLin 3: row 1 passes the test, but FLD7 is
                ' six spaces there. Row 3 holds MDLR, but Rect is then 3, so G stays empty.
                If PAGTRN = "Y" Then
                    oXL.Range(Range1).Value = FLD7
                Else
                    If Rect = 1 And Pag = 1 Then
                        oXL.Range(Range1).Value = FLD7
                    Else
                        oXL.Range(Range1).Value = ""
                    End If
                End If
                Range1 = "H" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
                oXL.Range(Range1).RowHeight = LINH
                ' The cell number format uses the same pattern as FLD8, so the sheet shows the
                ' chosen number of decimals even if Excel stores the price as a number.
                If OptDci0.Checked = True Then
                    oXL.Range(Range1).NumberFormat = "##########"
                Else
                    If OptDci1.Checked = True Then
                        oXL.Range(Range1).NumberFormat = "#######0.0"
                    Else
                        If OptDci3.Checked = True Then
                            oXL.Range(Range1).NumberFormat = "#####0.000"
                        Else
                            If OptDci4.Checked = True Then
                                oXL.Range(Range1).NumberFormat = "####0.0000"
                            Else
                                oXL.Range(Range1).NumberFormat = "######0.00"
                            End If
                        End If
                    End If
                End If
                ' FLD8 is the price text rounded to the same decimals used for SAMT, so the shown
                ' price matches the one multiplied into the amount.
                oXL.Range(Range1).Value = FLD8
                Range1 = "I" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
                oXL.Range(Range1).RowHeight = LINH
                If PAGTRN = "Y" Then
                    oXL.Range(Range1).Value = FLD9
                    PAGTRN = "N"
                Else
                    If Rect = 1 And Pag = 1 Then
                        oXL.Range(Range1).Value = FLD9
                    Else
                        oXL.Range(Range1).Value = ""
                    End If
                End If
                Range1 = "J" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
                oXL.Range(Range1).RowHeight = LINH
                ' Column J holds the amount text, which is empty except on the price-block row.
                oXL.Range(Range1).Value = FLD10

                Range1 = "K" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
                oXL.Range(Range1).RowHeight = LINH
                ' Column K receives FCTY on the price-block row and is empty on the others.
                oXL.Range(Range1).Value = FLD11
                Rect = Rect + 1
                ' Every written row takes LINH from the remaining page height. A caller can then
                ' test PAGEREST before writing the next row.
                PAGEREST = PAGEREST - LINH
            Next
        End If

        ' Same layout rules as the "1" branch, applied to the single row given by xxi. This branch
        ' does not loop and does not change Rect.
        If MTIT = "2" Then

            ' The single-row mode recomputes SAMT on every call. Each row of an item therefore
            ' works with the same amount as long as QUP, QTY and TSHQTY do not change between
            ' calls.
            If OptDci0.Checked = True Then
                ' Same order of steps as in the full pass: round the price to the chosen decimals
                ' first, then multiply by QTY minus TSHQTY.
                SAMT = CDbl(Format(Rs1.Fields("QUP").Value, "#########0")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
            Else
                If OptDci1.Checked = True Then
                    SAMT = CDbl(Format(Rs1.Fields("QUP").Value, "#######0.0")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                Else
                    If OptDci3.Checked = True Then
                        SAMT = CDbl(Format(Rs1.Fields("QUP").Value, "#####0.000")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                    Else
                        If OptDci4.Checked = True Then
                            SAMT = CDbl(Format(Rs1.Fields("QUP").Value, "####0.0000")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                        Else
                            SAMT = CDbl(Format(Rs1.Fields("QUP").Value, "######0.00")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                        End If
                    End If
                End If
            End If
            ' FLD1 to FLD3 are set only when xxi is 1. Every other row gets blanks for them below.
            If xxi = 1 Then
                ' xxi is not set in this branch. It must already hold the row number inside the
                ' item, counting from 1.
                If OptIndex1.Checked = True Then
                    FLD1 = Format(Rs1.Fields("CSREC").Value, "####") & "."
                Else
                    FLD1 = Format(Rs1.Fields("ITMREC").Value, "####") & "."
                End If
                ' The reference options map to the same fields as in the loop mode, including the
                ' identical result of OptNbr7 and OptNbr8.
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
                                FLD2 = Rs1.Fields("NBR").Value
                                FLD3 = ""
                            Else
                                If OptNbr4.Checked = True Then
                                    FLD2 = Rs1.Fields("PINBR").Value
                                    FLD3 = ""
                                Else
                                    If OptNbr5.Checked = True Then
                                        FLD2 = Rs1.Fields("NBR").Value
                                        FLD3 = Rs1.Fields("OURNBR").Value
                                    Else
                                        If OptNbr6.Checked = True Then
                                            FLD2 = Rs1.Fields("NBR").Value
                                            FLD3 = Rs1.Fields("FCTYNBR").Value
                                        Else
                                            If OptNbr7.Checked = True Then
                                                FLD2 = Rs1.Fields("NBR").Value
                                                FLD3 = Rs1.Fields("PINBR").Value
                                            Else
                                                If OptNbr8.Checked = True Then
                                                    FLD2 = Rs1.Fields("NBR").Value
                                                    FLD3 = Rs1.Fields("PINBR").Value
                                                Else
                                                    If OptNbr9.Checked = True Then
                                                        FLD2 = Rs1.Fields("PINBR").Value
                                                        FLD3 = Rs1.Fields("FCTYNBR").Value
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
                ' TtlLin still decides whether row 1 carries the price block. A caller writing row
                ' by row must therefore set TtlLin for the whole item, not for the single row.
                If TtlLin <= 1 Then
                    FLD5 = Format(Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value, "#######")
                    FLD6 = Rs1.Fields("UNIT").Value
                    FLD7 = MDLR
                    If OptDci0.Checked = True Then
                        FLD8 = Format(Rs1.Fields("QUP").Value, "##########")
                    Else
                        If OptDci1.Checked = True Then
                            FLD8 = Format(Rs1.Fields("QUP").Value, "#######0.0")
                        Else
                            If OptDci3.Checked = True Then
                                FLD8 = Format(Rs1.Fields("QUP").Value, "#####0.000")
                            Else
                                If OptDci4.Checked = True Then
                                    FLD8 = Format(Rs1.Fields("QUP").Value, "####0.0000")
                                Else
                                    FLD8 = Format(Rs1.Fields("QUP").Value, "######0.00")
                                End If
                            End If
                        End If
                    End If
                    FLD9 = MDLR
                    FLD10 = Format(SAMT, "######0.00")
                    FLD11 = Rs1.Fields("FCTY").Value
                Else
                    FLD5 = ""
                    FLD6 = ""
                    FLD7 = Space(6)
                    FLD8 = ""
                    FLD9 = Space(6)
                    FLD10 = ""
                    FLD11 = ""
                End If
            End If
            ' When BndLin is 0, the row numbers and DES or DESP field names follow the same rules
            ' as in the "1" branch.
            If BndLin = 0 Then
                ' Rows after the first read DESP or DES followed by xxi, and the row where xxi
                ' equals TtlLin adds the price block. A null or blank field leaves the FLD values
                ' from the previous call untouched.
                If (xxi > 1) And (xxi) <= (TtlLin - BndLin) Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    If OptDes1.Checked = True Then
                        DESVAR1 = "DESP" + Format(xxi, "##")
                    Else
                        DESVAR1 = "DES" + Format(xxi, "##")
                    End If
                    If Not IsDBNull(Rs1.Fields(DESVAR1).Value) And Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                        If xxi < TtlLin Then
                            FLD4 = Rs1.Fields(DESVAR1).Value
                            FLD5 = ""
                            FLD6 = ""
                            FLD7 = Space(6)
                            FLD8 = ""
                            FLD9 = Space(6)
                            FLD10 = ""
                            FLD11 = ""
                        Else
                            FLD4 = Rs1.Fields(DESVAR1).Value
                            FLD5 = Format(Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value, "#######")
                            FLD6 = Rs1.Fields("UNIT").Value
                            FLD7 = MDLR
                            If OptDci0.Checked = True Then
                                FLD8 = Format(Rs1.Fields("QUP").Value, "##########")
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format(Rs1.Fields("QUP").Value, "#######0.0")
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format(Rs1.Fields("QUP").Value, "#####0.000")
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format(Rs1.Fields("QUP").Value, "####0.0000")
                                        Else
                                            FLD8 = Format(Rs1.Fields("QUP").Value, "######0.00")
                                        End If
                                    End If
                                End If
                            End If
                            FLD9 = MDLR
                            FLD10 = Format(SAMT, "######0.00")
                            FLD11 = Rs1.Fields("FCTY").Value
                        End If
                    End If
                End If
            Else
                ' If TtlLin - BndLin is below 2, no call passes this test, and the item has no
                ' description rows after the first.
                If (xxi > 1) And (xxi) <= (TtlLin - BndLin) Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    If OptDes1.Checked = True Then
                        DESVAR1 = "DESP" + Format(xxi, "##")
                    Else
                        DESVAR1 = "DES" + Format(xxi, "##")
                    End If
                    If Not IsDBNull(Rs1.Fields(DESVAR1).Value) And Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                        FLD4 = Rs1.Fields(DESVAR1).Value
                        FLD5 = ""
                        FLD6 = ""
                        ' In this mode, description rows above the brand lines put six spaces in
                        ' FLD7 and FLD9, whereas the loop mode leaves them empty.
                        FLD7 = Space(6)
                        FLD8 = ""
                        FLD9 = Space(6)
                        FLD10 = ""
                        FLD11 = ""
                    End If
                End If
                ' The brand rows again take the last BndLin rows of the item, with the price block
                ' on the row where xxi equals TtlLin.
                If xxi > (TtlLin - BndLin) Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    ' Trace with TtlLin 3 and BndLin 1: a call with xxi 3 matches here, and the
                    ' row gets brand, both models, year and the price block.
                    If xxi = (TtlLin - BndLin) + 1 Then
                        If BndLin = 1 Then
                            FLD4 = Trim(Rs1.Fields("BRAND").Value) & " " & _
                            Trim(Rs1.Fields("MODELA").Value) & " " & _
                            Trim(Rs1.Fields("MODELB").Value) & " " & _
                            Trim(Rs1.Fields("YEA").Value)
                            FLD5 = Format(Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value, "#######")
                            FLD6 = Rs1.Fields("UNIT").Value
                            FLD7 = MDLR
                            If OptDci0.Checked = True Then
                                FLD8 = Format(Rs1.Fields("QUP").Value, "##########")
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format(Rs1.Fields("QUP").Value, "#######0.0")
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format(Rs1.Fields("QUP").Value, "#####0.000")
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format(Rs1.Fields("QUP").Value, "####0.0000")
                                        Else
                                            FLD8 = Format(Rs1.Fields("QUP").Value, "######0.00")
                                        End If
                                    End If
                                End If
                            End If
                            FLD9 = MDLR
                            FLD10 = Format(SAMT, "######0.00")
                            FLD11 = Rs1.Fields("FCTY").Value
                        End If
                        ' With BndLin 2, this first brand row sets only the text. FLD5 to FLD11
                        ' keep what the previous call left in them.
                        If BndLin = 2 Then
                            FLD4 = _
                            Trim(Rs1.Fields("BRAND").Value) & " " & _
                            Trim(Rs1.Fields("MODELA").Value)
                        End If
                    End If
                    ' A call with xxi equal to TtlLin and BndLin 2 lands here and supplies model
                    ' B, year and the price block.
                    If xxi = (TtlLin - BndLin) + 2 Then
                        FLD4 = Trim(Rs1.Fields("MODELB").Value) & " " & _
                        Trim(Rs1.Fields("YEA").Value)
                        FLD5 = Format(Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value, "#######")
                        FLD6 = Rs1.Fields("UNIT").Value
                        FLD7 = MDLR
                        If OptDci0.Checked = True Then
                            FLD8 = Format(Rs1.Fields("QUP").Value, "##########")
                        Else
                            If OptDci1.Checked = True Then
                                FLD8 = Format(Rs1.Fields("QUP").Value, "#######0.0")
                            Else
                                If OptDci3.Checked = True Then
                                    FLD8 = Format(Rs1.Fields("QUP").Value, "#####0.000")
                                Else
                                    If OptDci4.Checked = True Then
                                        FLD8 = Format(Rs1.Fields("QUP").Value, "####0.0000")
                                    Else
                                        FLD8 = Format(Rs1.Fields("QUP").Value, "######0.00")
                                    End If
                                End If
                            End If
                        End If
                        FLD9 = MDLR
                        FLD10 = Format(SAMT, "######0.00")
                        FLD11 = Rs1.Fields("FCTY").Value
                    End If
                End If
            End If
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            ' As in the loop, RowTrn is advanced before the first cell, so each call writes
            ' exactly one new sheet row below the last one used.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = FONTNME
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
            End If
            oXL.Range(Range1).RowHeight = LINH
            ' Column A gets a left edge here as well, so rows written one at a time are framed the
            ' same way as rows from the loop.
            oXL.Range(Range1).Value = FLD1
            Range1 = "B" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = FONTNME
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
            End If
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = FLD2
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = FONTNME
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
            End If
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = FLD3
            Range1 = "D" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = FONTNME
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
            End If
            oXL.Range(Range1).RowHeight = LINH
            ' Column D shows whatever FLD4 holds at this point. That can be text kept from an
            ' earlier call when this row's description was null or blank.
            oXL.Range(Range1).Text = FLD4
            Range1 = "E" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = FONTNME
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
            End If
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD5
            Range1 = "F" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = FONTNME
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
            End If
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD6
            Range1 = "G" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = FONTNME
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
            End If
            oXL.Range(Range1).RowHeight = LINH
            ' Column G is filled on a page-change row or on the first row of the first page.
            ' Otherwise it gets an empty cell.
            If PAGTRN = "Y" Then
                oXL.Range(Range1).Value = FLD7
            Else
                If Rect = 1 And Pag = 1 Then
                    oXL.Range(Range1).Value = FLD7
                Else
                    ' Rect does not change in this mode, so a caller that keeps Rect at 1 on page
                    ' 1 gets G filled on every row it writes.
                    oXL.Range(Range1).Value = ""
                End If
            End If
            Range1 = "H" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = FONTNME
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
            End If
            oXL.Range(Range1).RowHeight = LINH
            If OptDci0.Checked = True Then
                oXL.Range(Range1).NumberFormat = "##########"
            Else
                If OptDci1.Checked = True Then
                    oXL.Range(Range1).NumberFormat = "#######0.0"
                Else
                    If OptDci3.Checked = True Then
                        oXL.Range(Range1).NumberFormat = "#####0.000"
                    Else
                        If OptDci4.Checked = True Then
                            oXL.Range(Range1).NumberFormat = "####0.0000"
                        Else
                            oXL.Range(Range1).NumberFormat = "######0.00"
                        End If
                    End If
                End If
            End If
            ' The number format for this cell was set just above, before the value, from the same
            ' option buttons that chose FLD8.
            oXL.Range(Range1).Value = FLD8
            Range1 = "I" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = FONTNME
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
            End If
            oXL.Range(Range1).RowHeight = LINH
            If PAGTRN = "Y" Then
                oXL.Range(Range1).Value = FLD9
                PAGTRN = "N"
            Else
                If Rect = 1 And Pag = 1 Then
                    oXL.Range(Range1).Value = FLD9
                Else
                    oXL.Range(Range1).Value = ""
                End If
            End If
            Range1 = "J" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = FONTNME
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
            End If
            oXL.Range(Range1).RowHeight = LINH
            ' J gets the amount with two decimals on the price-block row and an empty string on
            ' other rows.
            oXL.Range(Range1).Value = FLD10
            Range1 = "K" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = FONTNME
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
            End If
            oXL.Range(Range1).RowHeight = LINH
            ' K holds FCTY only when this call produced the price block. Otherwise it receives the
            ' empty string set earlier.
            oXL.Range(Range1).Value = FLD11
            ' Only the page height is reduced here. RowTrn was already advanced above, and Rect is
            ' left unchanged.
            PAGEREST = PAGEREST - LINH
        End If
    End Sub
End Class
