' Writes one record of the Rs1 recordset into the Excel sheet reached through oXL, one sheet row
' per line, filling columns A to J from the shared fields FLD1 to FLD10. With MTIT "1" it loops
' xxi from 1 to TtlLin and writes every line of the record in one call. With MTIT "2" it writes
' only the line whose number is already in xxi, so the caller steps through the lines. Any other
' MTIT value writes nothing. The first line carries the index and reference numbers, middle lines
' carry further descriptions, and the last BndLin lines carry brand and model text, with quantity,
' unit, MDLR, price and FCTY set on line TtlLin. RowTrn, Rect, Pag, PAGTRN and PAGEREST are shared
' with the rest of the form, and each line written advances RowTrn by one and lowers PAGEREST by
' LINH.
Imports ADOX
Imports ADODB
Imports System.Data.OleDb
Imports Microsoft
Imports System.Math

Partial Public Class ExpBackOdr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rs1 must already be on the record to print. TtlLin must hold its number of lines and BndLin
    ''' the number of trailing brand lines. The OptDci, OptIndex, OptNbr and OptDes option buttons
    ''' on the form choose decimals, index, reference numbers and description fields for every line.
    ''' </summary>
    Public Sub ExcelFldKindNoShipFcty()

        ' FONTNME is set here and applied to every cell below. FONTSZ and LINH come from shared
        ' state and this method never changes them.
        FONTNME = "TIMES NEW ROMAN"
        XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)

        ' Loop mode writes the whole record in one call. Rect is incremented after each line, so
        ' only the very first line written while Rect is 1 meets the Rect = 1 test further down.
        If MTIT = "1" Then
            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            ' xxi is the 1-based line number within the record. If TtlLin is below 1 the loop body
            ' never runs and no row is written. After the loop xxi holds TtlLin + 1.
            For xxi = 1 To TtlLin
                If OptDci0.Checked Then
                    ' The chosen number of decimals is applied to the price before the
                    ' multiplication, so the amount matches the unit price printed in column H.
                    ' Example: CST 12.346 with two decimals gives "12.35". With QTY 10 and TSHQTY
                    ' 4 the result is 12.35 * 6 = 74.1. The multiplication turns the formatted
                    ' string back into a number, and Val reads an empty string as zero.
                    SAMT = Val(Format(Rs1.Fields("CST").Value, "##########")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                ElseIf OptDci1.Checked Then
                    ' One decimal: CST 7.26 formats to "7.3", and with QTY 8 and TSHQTY 3 the
                    ' amount is 7.3 * 5 = 36.5. The formatted text is turned back into a number by
                    ' the multiplication.
                    SAMT = Format(Rs1.Fields("CST").Value, "#######0.0") * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                ElseIf OptDci3.Checked Then
                    ' Three decimals: CST 1.23456 gives "1.235" before it is multiplied by the
                    ' remaining quantity.
                    SAMT = Format(Rs1.Fields("CST").Value, "#####0.000") * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                ElseIf OptDci4.Checked Then
                    SAMT = Format(Rs1.Fields("CST").Value, "####0.0000") * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                Else
                    ' Two decimals is the fallback when none of OptDci0, OptDci1, OptDci3 or
                    ' OptDci4 is checked. The same fallback is used for FLD8 and for the number
                    ' format of column H.
                    SAMT = Format(Rs1.Fields("CST").Value, "######0.00") * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                End If

                ' The first line opens the record. It sets the index in column A, the chosen
                ' reference numbers in B and C, and the first description in D.
                If xxi = 1 Then
                    If OptIndex1.Checked Then
                        ' The index is formatted with "####" and followed by a period, so CSREC 12
                        ' gives "12.". A zero value gives just "." because # prints no digit for
                        ' zero.
                        FLD1 = Format(Rs1.Fields("CSREC").Value, "####") & "."
                    Else
                        FLD1 = Format(Rs1.Fields("ITMREC").Value, "####") & "."
                    End If

                    ' The OptNbr buttons decide which reference numbers go into columns B and C.
                    ' OptNbr10 leaves both blank and OptNbr1 to OptNbr4 fill B only. OptNbr5 to
                    ' OptNbr9 fill both, and with none checked NBR goes to B alone.
                    If OptNbr10.Checked Then
                        FLD2 = ""
                        FLD3 = ""
                    ElseIf OptNbr1.Checked Then
                        FLD2 = Rs1.Fields("OURNBR").Value
                        FLD3 = ""
                    ElseIf OptNbr2.Checked Then
                        FLD2 = Rs1.Fields("FCTYNBR").Value
                        FLD3 = ""
                    ElseIf OptNbr3.Checked Then
                        FLD2 = Rs1.Fields("NBR").Value
                        FLD3 = ""
                    ElseIf OptNbr4.Checked Then
                        FLD2 = Rs1.Fields("PINBR").Value
                        FLD3 = ""
                    ElseIf OptNbr5.Checked Then
                        FLD2 = Rs1.Fields("NBR").Value
                        ' NBR goes in column B and OURNBR in column C.
                        FLD3 = Rs1.Fields("OURNBR").Value
                    ElseIf OptNbr6.Checked Then
                        FLD2 = Rs1.Fields("NBR").Value
                        FLD3 = Rs1.Fields("FCTYNBR").Value
                    ElseIf OptNbr7.Checked Then
                        FLD2 = Rs1.Fields("NBR").Value
                        FLD3 = Rs1.Fields("PINBR").Value
                    ElseIf OptNbr8.Checked Then
                        FLD2 = Rs1.Fields("NBR").Value
                        FLD3 = Rs1.Fields("PINBR").Value
                    ElseIf OptNbr9.Checked Then
                        FLD2 = Rs1.Fields("PINBR").Value
                        FLD3 = Rs1.Fields("FCTYNBR").Value
                    Else
                        FLD2 = Rs1.Fields("NBR").Value
                        FLD3 = ""
                    End If

                    ' OptDes1 chooses the DESP field family over the DES family. The same choice
                    ' is made again for every later description line.
                    If OptDes1.Checked Then
                        FLD4 = Rs1.Fields("DESP1").Value
                    Else
                        FLD4 = Rs1.Fields("DES1").Value
                    End If

                    If TtlLin <= 1 Then
                        ' Remaining quantity is QTY - TSHQTY with no decimals: QTY 10 and TSHQTY 4
                        ' give "6". When nothing remains, 10 - 10 = 0 formats to an empty string
                        ' and column E is left blank.
                        FLD5 = Format(Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value, "#######")
                        FLD6 = Rs1.Fields("UNIT").Value
                        ' MDLR is read from ExpTableStru, not from the record, so every line that
                        ' shows figures gets the same value in column G.
                        FLD7 = ExpTableStru.MDLR

                        ' FLD8 uses the same decimal choice as SAMT and as the number format later
                        ' set on column H. That way the printed unit price is the one the amount
                        ' was built from.
                        If OptDci0.Checked Then
                            FLD8 = Format(Rs1.Fields("CST").Value, "##########")
                        ElseIf OptDci1.Checked Then
                            FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
                        ElseIf OptDci3.Checked Then
                            FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
                        ElseIf OptDci4.Checked Then
                            FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
                        Else
                            FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
                        End If

                        FLD9 = ""
                        ' FCTY from the record goes to column J. FLD9 stays empty on every line
                        ' that carries figures.
                        FLD10 = Rs1.Fields("FCTY").Value
                    Else
                        FLD5 = ""
                        FLD6 = ""
                        FLD7 = Space(6)
                        FLD8 = ""
                        FLD9 = Space(6)
                        FLD10 = ""
                    End If
                End If

                If BndLin = 0 Then
                    ' The first line was already built above. Clearing FLD1 to FLD3 keeps index
                    ' and reference numbers off the continuation lines.
                    If xxi > 1 And xxi <= TtlLin - BndLin Then
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""
                        If OptDes1.Checked Then
                            DESVAR1 = "DESP" & Format(xxi, "##")
                        Else
                            DESVAR1 = "DES" & Format(xxi, "##")
                        End If

                        ' A line only receives new content when its description field holds text
                        ' other than spaces.
                        If Not IsDBNull(Rs1.Fields(DESVAR1).Value) And Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                            If xxi < TtlLin Then
                                FLD4 = Rs1.Fields(DESVAR1).Value
                                FLD5 = ""
                                FLD6 = ""
                                FLD7 = Space(6)
                                FLD8 = ""
                                FLD9 = Space(6)
                                FLD10 = ""
                            Else
                                FLD4 = Rs1.Fields(DESVAR1).Value
                                ' Same remaining-quantity and price formatting as for a one-line
                                ' record, moved here because this is the record's closing line.
                                FLD5 = Format(Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value, "#######")
                                FLD6 = Rs1.Fields("UNIT").Value
                                FLD7 = ExpTableStru.MDLR

                                If OptDci0.Checked Then
                                    FLD8 = Format(Rs1.Fields("CST").Value, "##########")
                                ElseIf OptDci1.Checked Then
                                    FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
                                ElseIf OptDci3.Checked Then
                                    FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
                                ElseIf OptDci4.Checked Then
                                    FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
                                Else
                                    FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
                                End If

                                FLD9 = ""
                                FLD10 = Rs1.Fields("FCTY").Value
                            End If
                        End If
                    End If
                Else
                    ' Description lines between the first line and the brand lines show only text.
                    ' In this branch FLD7 and FLD9 are set to empty strings, not to spaces.
                    If xxi > 1 And xxi <= TtlLin - BndLin Then
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""

                        If OptDes1.Checked Then
                            DESVAR1 = "DESP" & Format(xxi, "##")
                        Else
                            DESVAR1 = "DES" & Format(xxi, "##")
                        End If

                        If Not IsDBNull(Rs1.Fields(DESVAR1).Value) And Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                            FLD4 = Rs1.Fields(DESVAR1).Value
                            FLD5 = ""
                            FLD6 = ""
                            FLD7 = ""
                            FLD8 = ""
                            FLD9 = ""
                            FLD10 = ""
                        End If
                    End If

                    If xxi > TtlLin - BndLin Then
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""
                        If xxi = TtlLin - BndLin + 1 Then
                            If BndLin = 1 Then
                                ' Each part is trimmed, so exactly one space separates BRAND,
                                ' MODELA, MODELB and YEA even when the fields are padded.
                                FLD4 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value) & " " & Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value)
                                FLD5 = Format(Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value, "#######")
                                FLD6 = Rs1.Fields("UNIT").Value
                                FLD7 = ExpTableStru.MDLR

                                If OptDci0.Checked Then
                                    FLD8 = Format(Rs1.Fields("CST").Value, "##########")
                                ElseIf OptDci1.Checked Then
                                    FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
                                ElseIf OptDci3.Checked Then
                                    FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
                                ElseIf OptDci4.Checked Then
                                    FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
                                Else
                                    FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
                                End If

                                FLD9 = ""
                                FLD10 = Rs1.Fields("FCTY").Value
                            End If
                            ' With two brand lines the figures are not set here. FLD5 to FLD10
                            ' keep the values from the previous line, and the figures follow on
                            ' the next line.
                            If BndLin = 2 Then
                                FLD4 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value)
                            End If

                        End If
                        ' Only reachable inside the loop when BndLin is 2. For BndLin 1, TtlLin -
                        ' 1 + 2 is TtlLin + 1, which lies past the last line.
                        If xxi = TtlLin - BndLin + 2 Then
                            FLD4 = Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value)
                            FLD5 = Format(Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value, "#######")
                            FLD6 = Rs1.Fields("UNIT").Value
                            FLD7 = ExpTableStru.MDLR

                            If OptDci0.Checked Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "##########")
                            ElseIf OptDci1.Checked Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
                            ElseIf OptDci3.Checked Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
                            ElseIf OptDci4.Checked Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
                            Else
                                FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
                            End If

                            FLD9 = ""
                            FLD10 = Rs1.Fields("FCTY").Value
                        End If
                    End If
                End If
                ' XFont is rebuilt from FONTSZ for each line. The cells themselves get their font
                ' through FONTNME and FONTSZ below.
                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)

                ' Each line goes to the next sheet row, addressed as column letter plus RowTrn.
                ' For example, RowTrn 14 becomes 15 and the cells written are A15 to J15.
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                ' Every cell gets the same font, size, non-bold weight, vertical alignment and
                ' LINH row height. Only horizontal alignment, borders and value differ between
                ' columns.
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(10).LineStyle = 3
                oXL.Range(Range1).Cells.Borders(7).LineStyle = 9
                ' Borders(9) is set only on the record's last line, xxi = TtlLin, and this is
                ' repeated in every column A to J.
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
                End If
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = FLD1

                Range1 = "B" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(10).LineStyle = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
                End If
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Characters.Text = FLD2

                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(10).LineStyle = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
                End If
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Characters.Text = FLD3

                Range1 = "D" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(10).LineStyle = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
                End If
                oXL.Range(Range1).RowHeight = LINH
                ' Column D holds whatever text FLD4 got for this line: the first description, a
                ' later DES or DESP field, or the brand and model text.
                oXL.Range(Range1).Characters.Text = FLD4

                Range1 = "E" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
                End If
                oXL.Range(Range1).RowHeight = LINH
                ' On lines without figures FLD5 is empty, so column E shows nothing.
                oXL.Range(Range1).Value = FLD5

                Range1 = "F" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(10).LineStyle = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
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
                    oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
                End If
                oXL.Range(Range1).RowHeight = LINH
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
                oXL.Range(Range1).Cells.Borders(10).LineStyle = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
                End If
                oXL.Range(Range1).RowHeight = LINH
                ' The cell's number format is set before the value and uses the same pattern as
                ' FLD8, so Excel shows the price with the chosen number of decimals.
                If OptDci0.Checked Then
                    oXL.Range(Range1).NumberFormat = "##########"
                ElseIf OptDci1.Checked Then
                    oXL.Range(Range1).NumberFormat = "#######0.0"
                ElseIf OptDci3.Checked Then
                    oXL.Range(Range1).NumberFormat = "#####0.000"
                ElseIf OptDci4.Checked Then
                    oXL.Range(Range1).NumberFormat = "####0.0000"
                Else
                    oXL.Range(Range1).NumberFormat = "######0.00"
                End If

                ' FLD8 is empty on lines without figures, leaving column H blank there.
                oXL.Range(Range1).Value = FLD8

                Range1 = "I" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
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
                ' Column J is the only one whose Borders(10) uses style 9.
                oXL.Range(Range1).Cells.Borders(10).LineStyle = 9
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
                End If
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = FLD10


                ' Rect counts lines written, which is what the Rect = 1 test above depends on.
                ' PAGEREST loses one line height per line: with LINH 15 and PAGEREST 300, a
                ' four-line record leaves 240.
                Rect = Rect + 1
                PAGEREST = PAGEREST - LINH
            Next
        End If

        ' Single-line mode applies the same layout rules to the one line whose number is already
        ' in xxi. The caller sets xxi and calls once per line, and Rect is not changed in this
        ' mode.
        If MTIT = "2" Then

            If OptDci0.Checked Then
                ' Same amount calculation as in the loop, taken from the price rounded to the
                ' chosen decimals and the remaining quantity QTY - TSHQTY.
                SAMT = Format(Rs1.Fields("CST").Value, "##########") * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
            ElseIf OptDci1.Checked Then
                SAMT = Format(Rs1.Fields("CST").Value, "#######0.0") * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
            ElseIf OptDci3.Checked Then
                SAMT = Format(Rs1.Fields("CST").Value, "#####0.000") * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
            ElseIf OptDci4.Checked Then
                SAMT = Format(Rs1.Fields("CST").Value, "####0.0000") * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
            Else
                SAMT = Format(Rs1.Fields("CST").Value, "######0.00") * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
            End If

            If xxi = 1 Then

                If OptIndex1.Checked Then
                    FLD1 = Format(Rs1.Fields("CSREC").Value, "####") & "."
                Else
                    FLD1 = Format(Rs1.Fields("ITMREC").Value, "####") & "."
                End If

                ' Same OptNbr mapping as in the loop: OptNbr10 blank, OptNbr1 to OptNbr4 column B
                ' only, OptNbr5 to OptNbr9 both columns, NBR alone by default.
                If OptNbr10.Checked Then
                    FLD2 = ""
                    FLD3 = ""
                ElseIf OptNbr1.Checked Then
                    FLD2 = Rs1.Fields("OURNBR").Value
                    FLD3 = ""
                ElseIf OptNbr2.Checked Then
                    FLD2 = Rs1.Fields("FCTYNBR").Value
                    FLD3 = ""
                ElseIf OptNbr3.Checked Then
                    FLD2 = Rs1.Fields("NBR").Value
                    FLD3 = ""
                ElseIf OptNbr4.Checked Then
                    FLD2 = Rs1.Fields("PINBR").Value
                    FLD3 = ""
                ElseIf OptNbr5.Checked Then
                    FLD2 = Rs1.Fields("NBR").Value
                    FLD3 = Rs1.Fields("OURNBR").Value
                ElseIf OptNbr6.Checked Then
                    FLD2 = Rs1.Fields("NBR").Value
                    FLD3 = Rs1.Fields("FCTYNBR").Value
                ElseIf OptNbr7.Checked Then
                    FLD2 = Rs1.Fields("NBR").Value
                    FLD3 = Rs1.Fields("PINBR").Value
                ElseIf OptNbr8.Checked Then
                    FLD2 = Rs1.Fields("NBR").Value
                    FLD3 = Rs1.Fields("PINBR").Value
                ElseIf OptNbr9.Checked Then
                    FLD2 = Rs1.Fields("PINBR").Value
                    FLD3 = Rs1.Fields("FCTYNBR").Value
                Else
                    FLD2 = Rs1.Fields("NBR").Value
                    FLD3 = ""
                End If

                If OptDes1.Checked Then
                    FLD4 = Rs1.Fields("DESP1").Value
                Else
                    FLD4 = Rs1.Fields("DES1").Value
                End If

                ' A record of one line gets its figures here. Otherwise the columns are blanked,
                ' with six spaces in FLD7 and FLD9.
                If TtlLin <= 1 Then
                    FLD5 = Format(Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value, "#######")
                    FLD6 = Rs1.Fields("UNIT").Value
                    FLD7 = ExpTableStru.MDLR

                    If OptDci0.Checked Then
                        FLD8 = Format(Rs1.Fields("CST").Value, "##########")
                    ElseIf OptDci1.Checked Then
                        FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
                    ElseIf OptDci3.Checked Then
                        FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
                    ElseIf OptDci4.Checked Then
                        FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
                    Else
                        FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
                    End If

                    FLD9 = ""
                    FLD10 = Rs1.Fields("FCTY").Value
                Else
                    FLD5 = ""
                    FLD6 = ""
                    FLD7 = Space(6)
                    FLD8 = ""
                    FLD9 = Space(6)
                    FLD10 = ""
                End If

            End If


            If BndLin = 0 Then

                If xxi > 1 And xxi <= TtlLin - BndLin Then

                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""

                    If OptDes1.Checked Then
                        DESVAR1 = "DESP" & Format(xxi, "##")
                    Else
                        ' For example, xxi 5 selects field "DES5", or "DESP5" when OptDes1 is
                        ' checked.
                        DESVAR1 = "DES" & Format(xxi, "##")
                    End If

                    If Not IsDBNull(Rs1.Fields(DESVAR1).Value) And Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                        ' Only the line numbered TtlLin also receives the figures. Earlier
                        ' description lines keep columns E to J empty.
                        If xxi < TtlLin Then
                            FLD4 = Rs1.Fields(DESVAR1).Value
                            FLD5 = ""
                            FLD6 = ""
                            FLD7 = Space(6)
                            FLD8 = ""
                            FLD9 = Space(6)
                            FLD10 = ""
                        Else
                            FLD4 = Rs1.Fields(DESVAR1).Value
                            FLD5 = Format(Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value, "#######")
                            FLD6 = Rs1.Fields("UNIT").Value
                            FLD7 = ExpTableStru.MDLR

                            If OptDci0.Checked Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "##########")
                            ElseIf OptDci1.Checked Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
                            ElseIf OptDci3.Checked Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
                            ElseIf OptDci4.Checked Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
                            Else
                                FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
                            End If

                            FLD9 = ""
                            FLD10 = Rs1.Fields("FCTY").Value
                        End If
                    End If
                End If

            Else

                If xxi > 1 And xxi <= TtlLin - BndLin Then

                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""

                    If OptDes1.Checked Then
                        DESVAR1 = "DESP" & Format(xxi, "##")
                    Else
                        DESVAR1 = "DES" & Format(xxi, "##")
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

                ' Brand lines: xxi = TtlLin - BndLin + 1 is the first of them, and + 2 the second
                ' when BndLin is 2.
                If xxi > TtlLin - BndLin Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    If xxi = TtlLin - BndLin + 1 Then

                        If BndLin = 1 Then
                            ' Single brand line: all four parts are joined with single spaces and
                            ' the figures go on the same line.
                            FLD4 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value) & " " & Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value)
                            FLD5 = Format(Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value, "#######")
                            FLD6 = Rs1.Fields("UNIT").Value
                            FLD7 = ExpTableStru.MDLR

                            If OptDci0.Checked Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "##########")
                            ElseIf OptDci1.Checked Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
                            ElseIf OptDci3.Checked Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
                            ElseIf OptDci4.Checked Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
                            Else
                                FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
                            End If

                            FLD9 = ""
                            FLD10 = Rs1.Fields("FCTY").Value
                        End If

                        ' First of two brand lines: only brand and MODELA. The other columns keep
                        ' the values from the previous call.
                        If BndLin = 2 Then
                            FLD4 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value)
                        End If
                    End If
                    ' Second brand line: MODELB and YEA followed by quantity, unit, MDLR, price
                    ' and FCTY.
                    If xxi = TtlLin - BndLin + 2 Then
                        FLD4 = Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value)
                        FLD5 = Format(Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value, "#######")
                        FLD6 = Rs1.Fields("UNIT").Value
                        FLD7 = ExpTableStru.MDLR

                        If OptDci0.Checked Then
                            FLD8 = Format(Rs1.Fields("CST").Value, "##########")
                        ElseIf OptDci1.Checked Then
                            FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
                        ElseIf OptDci3.Checked Then
                            FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
                        ElseIf OptDci4.Checked Then
                            FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
                        Else
                            FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
                        End If

                        FLD9 = ""
                        FLD10 = Rs1.Fields("FCTY").Value
                    End If
                End If

            End If
            ' Font and row setup match the loop, and each call advances RowTrn by exactly one row.
            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn

            'de Rows y Columns a Celdas

            oXL.Range(Range1).HorizontalAlignment = 4
            ' Column A gets the same borders here as in the loop: Borders(10) style 3, Borders(7)
            ' style 9, and Borders(9) only when xxi equals TtlLin.
            oXL.Range(Range1).Font.Name = FONTNME
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(10).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 9
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
            End If
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD1

            Range1 = "B" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = FONTNME
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(10).LineStyle = 3
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
            End If
            oXL.Range(Range1).RowHeight = LINH
            ' Reference numbers and description are written through Characters.Text, as in the
            ' loop.
            oXL.Range(Range1).Characters.Text = FLD2

            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = FONTNME
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(10).LineStyle = 3
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
            End If
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Characters.Text = FLD3

            Range1 = "D" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = FONTNME
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(10).LineStyle = 3
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
            End If
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Characters.Text = FLD4

            Range1 = "E" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = FONTNME
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
            End If
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD5

            Range1 = "F" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = FONTNME
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(10).LineStyle = 3
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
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
                oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
            End If
            oXL.Range(Range1).RowHeight = LINH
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
            oXL.Range(Range1).Cells.Borders(10).LineStyle = 3
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
            End If
            oXL.Range(Range1).RowHeight = LINH
            ' Number format for column H follows the same decimal choice as FLD8 and SAMT.
            If OptDci0.Checked Then
                oXL.Range(Range1).NumberFormat = "##########"
            ElseIf OptDci1.Checked Then
                oXL.Range(Range1).NumberFormat = "#######0.0"
            ElseIf OptDci3.Checked Then
                oXL.Range(Range1).NumberFormat = "#####0.000"
            ElseIf OptDci4.Checked Then
                oXL.Range(Range1).NumberFormat = "####0.0000"
            Else
                oXL.Range(Range1).NumberFormat = "######0.00"
            End If

            oXL.Range(Range1).Value = FLD8

            Range1 = "I" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = FONTNME
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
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
            oXL.Range(Range1).Cells.Borders(10).LineStyle = 9
            If xxi = TtlLin Then
                oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
            End If
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD10


            ' Each call lowers PAGEREST by one line height, but Rect is left unchanged here,
            ' unlike in the loop.
            PAGEREST = PAGEREST - LINH
        End If

    End Sub


End Class
