' Writes one formatted row of an Excel sheet (through oXL) for the current record in Rs1, where
' xxi is the index of this row within an item that spans TtlLin rows and the last BndLin rows
' carry brand, model and year text. Row 1 fills every field variable (FLD1 to FLD11) and decides
' the number formats for columns C and D. Later rows blank the identifier columns and fill the
' description from the matching DESPn field. Totals land on the item's last row. Each call then
' writes the fields into columns A to K of the next sheet row and updates the shared row,
' page-height and counter state.
Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects to be called once per item row with xxi counting up from 1, because Fld2Nbr and
    ''' Fld3Nbr are only computed when xxi is 1 and are reused by the later calls for the same
    ''' record.
    ''' </summary>
    Public Sub SppFldKind2()
        ' The first row of an item builds all fields from the record, and later rows overwrite
        ' only what their branch below sets.
        If xxi = 1 Then
            If OptIndex1.Checked = True Then
                ' Format with "####" drops a zero value, so an ITMREC of 7 gives "7." and an
                ' ITMREC of 0 gives just ".".
                FLD1 = Rs1.Fields("CSREC").Value & "."
            Else
                FLD1 = Format(Rs1.Fields("ITMREC").Value, "####") & "."
            End If

            ' The "#######" pattern shows no digit for zero, so a QTY of 0 leaves the quantity
            ' cell empty.
            FLD2 = Format(Rs1.Fields("QTY").Value, "#######")
            ' The OptNbr radio group picks which number fields fill the two number columns:
            ' OptNbr10 leaves both empty, OptNbr1 to 3 fill only FLD3, and OptNbr4 to 9 fill both
            ' from a pair of fields.
            If OptNbr10.Checked = True Then
                FLD3 = ""
                FLD4 = ""
            Else
                If OptNbr1.Checked = True Then
                    FLD3 = Rs1.Fields("NBR").Value
                    FLD4 = ""
                Else
                    If OptNbr2.Checked = True Then
                        FLD3 = Rs1.Fields("OURNBR").Value
                        FLD4 = ""
                    Else
                        If OptNbr3.Checked = True Then
                            FLD3 = Rs1.Fields("FCTYNBR").Value
                            FLD4 = ""
                        Else
                            If OptNbr4.Checked = True Then
                                FLD3 = Rs1.Fields("PINBR").Value
                                FLD4 = Rs1.Fields("NBR").Value
                            Else
                                If OptNbr5.Checked = True Then
                                    FLD3 = Rs1.Fields("PINBR").Value
                                    FLD4 = Rs1.Fields("OURNBR").Value
                                Else
                                    If OptNbr6.Checked = True Then
                                        FLD3 = Rs1.Fields("PINBR").Value
                                        FLD4 = Rs1.Fields("FCTYNBR").Value
                                    Else
                                        If OptNbr7.Checked = True Then
                                            FLD3 = Rs1.Fields("NBR").Value
                                            FLD4 = Rs1.Fields("OURNBR").Value
                                        Else
                                            If OptNbr8.Checked = True Then
                                                FLD3 = Rs1.Fields("NBR").Value
                                                FLD4 = Rs1.Fields("FCTYNBR").Value
                                            Else
                                                If OptNbr9.Checked = True Then
                                                    FLD3 = Rs1.Fields("OURNBR").Value
                                                    FLD4 = Rs1.Fields("FCTYNBR").Value
                                                Else
                                                    ' When no OptNbr option is checked, only PINBR is
                                                    ' shown.
                                                    FLD3 = Rs1.Fields("PINBR").Value
                                                    FLD4 = ""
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

            ' Counts the leading zeros of a numeric FLD3, up to five, so the cell format can keep
            ' them; "00123" fails the 5, 4 and 3 zero tests but matches "00" and becomes NUM2. Any
            ' non-numeric value, or a numeric value with no leading zero, becomes CHR, and CHR
            ' gets no number format later.
            If IsNumeric(FLD3) = True Then
                If Trim(Mid(FLD3, 1, 5)) = "00000" Then
                    Fld2Nbr = "NUM5"
                Else
                    If Trim(Mid(FLD3, 1, 4)) = "0000" Then
                        Fld2Nbr = "NUM4"
                    Else
                        If Trim(Mid(FLD3, 1, 3)) = "000" Then
                            Fld2Nbr = "NUM3"
                        Else
                            If Trim(Mid(FLD3, 1, 2)) = "00" Then
                                Fld2Nbr = "NUM2"
                            Else
                                If Trim(Mid(FLD3, 1, 1)) = "0" Then
                                    Fld2Nbr = "NUM"
                                Else
                                    Fld2Nbr = "CHR"
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                Fld2Nbr = "CHR"
            End If

            ' Same leading-zero classification as for FLD3, applied to FLD4 and stored in Fld3Nbr
            ' for column D.
            If IsNumeric(FLD4) = True Then
                If Trim(Mid(FLD4, 1, 5)) = "00000" Then
                    Fld3Nbr = "NUM5"
                Else
                    If Trim(Mid(FLD4, 1, 4)) = "0000" Then
                        Fld3Nbr = "NUM4"
                    Else
                        If Trim(Mid(FLD4, 1, 3)) = "000" Then
                            Fld3Nbr = "NUM3"
                        Else
                            If Trim(Mid(FLD4, 1, 2)) = "00" Then
                                Fld3Nbr = "NUM2"
                            Else
                                If Trim(Mid(FLD4, 1, 1)) = "0" Then
                                    Fld3Nbr = "NUM"
                                Else
                                    Fld3Nbr = "CHR"
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                Fld3Nbr = "CHR"
            End If

            FLD5 = Trim(Rs1.Fields("DESP1").Value)
            ' An item of a single row gets factory, pack and total columns on this row; with more
            ' rows those columns stay empty here and are filled on the item's last row below.
            If TtlLin <= 1 Then
                FLD6 = Rs1.Fields("FCTY").Value
                ' The pack text needs both QNTY and PACK present and nonzero; QNTY 12 and PACK 2.5
                ' give "12/2.5", and a PACK of 3 gives "12/3.0" because of the "#0.0##" pattern.
                If IsDBNull(Rs1.Fields("QNTY").Value) = False AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso IsDBNull(Rs1.Fields("PACK").Value) = False AndAlso Rs1.Fields("PACK").Value <> 0 Then
                    FLD7 = Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.0##")
                Else
                    FLD7 = ""
                End If
                FLD8 = CFOR
                FLD9 = CFOB
                FLD10 = CCIF
                FLD11 = SAMT
            Else
                FLD6 = ""
                FLD7 = ""
                FLD8 = ""
                FLD9 = ""
                FLD10 = ""
                FLD11 = ""
            End If
        End If

        ' With no brand rows, rows 2 to TtlLin show only DESPn text. The last of them also carries
        ' the factory, pack and total values.
        If BndLin = 0 Then
            ' Row 1 never enters this block because xxi must exceed 1.
            If (xxi > 1) And xxi <= (TtlLin - BndLin) Then
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                FLD4 = ""
                ' Builds the description column name from the row index, so xxi 2 reads DESP2 and
                ' xxi 12 reads DESP12.
                DESVAR1 = "DESP" & Format(xxi, "##")
                ' An empty or null DESPn leaves FLD5 to FLD11 as they were from the previous call;
                ' only FLD1 to FLD4 are blanked.
                If IsDBNull(Rs1.Fields(DESVAR1).Value) = False AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                    ' Only the row where xxi equals TtlLin carries the totals, so middle rows
                    ' clear FLD6 to FLD11.
                    If xxi < TtlLin Then
                        FLD5 = Trim(Rs1.Fields(DESVAR1).Value)
                        FLD6 = ""
                        FLD7 = ""
                        FLD8 = ""
                        FLD9 = ""
                        FLD10 = ""
                        FLD11 = ""
                    Else
                        FLD5 = Trim(Rs1.Fields(DESVAR1).Value)
                        FLD6 = Rs1.Fields("FCTY").Value
                        If IsDBNull(Rs1.Fields("QNTY").Value) = False AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso IsDBNull(Rs1.Fields("PACK").Value) = False AndAlso Rs1.Fields("PACK").Value <> 0 Then
                            FLD7 = Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.0##")
                        Else
                            FLD7 = ""
                        End If
                        FLD8 = CFOR
                        FLD9 = CFOB
                        FLD10 = CCIF
                        FLD11 = SAMT
                    End If
                End If
            End If
        Else
            ' With brand rows, the description rows stop at TtlLin minus BndLin and never carry
            ' totals; the totals move to the last brand row.
            If (xxi > 1) And xxi <= (TtlLin - BndLin) Then
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                FLD4 = ""
                DESVAR1 = "DESP" & Format(xxi, "##")
                If IsDBNull(Rs1.Fields(DESVAR1).Value) = False AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                    FLD5 = Trim(Rs1.Fields(DESVAR1).Value)
                    FLD6 = ""
                    FLD7 = ""
                    FLD8 = ""
                    FLD9 = ""
                    FLD10 = ""
                    FLD11 = ""
                End If
            End If

            ' Rows after the description rows hold brand text. With TtlLin 5 and BndLin 2, rows 2
            ' and 3 show DESP2 and DESP3, row 4 shows BRAND and MODELA, and row 5 shows MODELB and
            ' YEA together with the totals.
            If xxi > (TtlLin - BndLin) Then
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                FLD4 = ""
                ' The first brand row depends on BndLin. With 1, brand, both models and year share
                ' this row, which is also the last row and takes the totals. With 2, only brand
                ' and MODELA go here and the totals wait for the next row.
                If xxi = (TtlLin - BndLin) + 1 Then
                    If BndLin = 1 Then
                        ' Convert.ToString turns a null field into an empty string, so a missing
                        ' part leaves only its separating space.
                        FLD5 = Trim(Convert.ToString(Rs1.Fields("BRAND").Value)) & " " & Trim(Convert.ToString(Rs1.Fields("MODELA").Value)) & " " _
                        & Trim(Convert.ToString(Rs1.Fields("MODELB").Value)) & " " & Trim(Convert.ToString(Rs1.Fields("YEA").Value))
                        FLD6 = Rs1.Fields("FCTY").Value
                        If IsDBNull(Rs1.Fields("QNTY").Value) = False AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso IsDBNull(Rs1.Fields("PACK").Value) = False AndAlso Rs1.Fields("PACK").Value <> 0 Then
                            FLD7 = Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.0##")
                        Else
                            FLD7 = ""
                        End If
                        FLD8 = CFOR
                        FLD9 = CFOB
                        FLD10 = CCIF
                        FLD11 = SAMT
                    End If
                    If BndLin = 2 Then
                        FLD5 = Trim(Convert.ToString(Rs1.Fields("BRAND").Value)) & " " & Trim(Convert.ToString(Rs1.Fields("MODELA").Value))
                        FLD6 = ""
                        FLD7 = ""
                        FLD8 = ""
                        FLD9 = ""
                        FLD10 = ""
                        FLD11 = ""
                    End If
                End If
                ' Only reached when BndLin is 2 or more. The second brand row shows MODELB and YEA
                ' and takes the totals.
                If xxi = (TtlLin - BndLin) + 2 Then
                    FLD5 = Trim(Convert.ToString(Rs1.Fields("MODELB").Value)) & " " & Trim(Convert.ToString(Rs1.Fields("YEA").Value))
                    FLD6 = Rs1.Fields("FCTY").Value
                    If IsDBNull(Rs1.Fields("QNTY").Value) = False AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso IsDBNull(Rs1.Fields("PACK").Value) = False AndAlso Rs1.Fields("PACK").Value <> 0 Then
                        FLD7 = Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.0##")
                    Else
                        FLD7 = ""
                    End If
                    FLD8 = CFOR
                    FLD9 = CFOB
                    FLD10 = CCIF
                    FLD11 = SAMT
                End If

            End If
        End If
        ' The font is fixed here, while the size (FONTSZ) and row height (LINH) come from shared
        ' state.
        FONTNME = "TIMES NEW ROMAN"
        ' RowTrn is advanced before writing, so it must hold the previous sheet row on entry and
        ' ends as the row just written.
        RowTrn = RowTrn + 1

        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' Every cell gets a right border. Column A's left edge and column K's right edge use a
        ' different line style, and these outer edges frame the row.
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' The item's last row gets a continuous bottom border, which closes the item's block of
        ' rows; this check is repeated for every column.
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Value = FLD1

        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Value = FLD2

        Range1 = "C" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        ' Sets the column C format whose count of leading 0 placeholders matches the leading zeros
        ' found in FLD3. A CHR value sets no format, so the cell keeps its existing one.
        If Fld2Nbr = "NUM5" Then
            oXL.Range(Range1).Cells.NumberFormat = "00000#################"
        Else
            If Fld2Nbr = "NUM4" Then
                oXL.Range(Range1).Cells.NumberFormat = "0000##################"
            Else
                If Fld2Nbr = "NUM3" Then
                    oXL.Range(Range1).Cells.NumberFormat = "000###################"
                Else
                    If Fld2Nbr = "NUM2" Then
                        oXL.Range(Range1).Cells.NumberFormat = "00####################"
                    Else
                        If Fld2Nbr = "NUM" Then
                            oXL.Range(Range1).Cells.NumberFormat = "0#####################"
                        End If
                    End If
                End If
            End If
        End If
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = LINH
        ' FLD3 is assigned through Text, unlike the other columns, which use Value.
        oXL.Range(Range1).Text = FLD3

        Range1 = "D" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        ' Column D follows the same leading-zero formats, driven by Fld3Nbr from FLD4.
        If Fld3Nbr = "NUM5" Then
            oXL.Range(Range1).Cells.NumberFormat = "00000#################"
        Else
            If Fld3Nbr = "NUM4" Then
                oXL.Range(Range1).Cells.NumberFormat = "0000##################"
            Else
                If Fld3Nbr = "NUM3" Then
                    oXL.Range(Range1).Cells.NumberFormat = "000###################"
                Else
                    If Fld3Nbr = "NUM2" Then
                        oXL.Range(Range1).Cells.NumberFormat = "00####################"
                    Else
                        If Fld3Nbr = "NUM" Then
                            oXL.Range(Range1).Cells.NumberFormat = "0#####################"
                        End If
                    End If
                End If
            End If
        End If
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Text = FLD4

        Range1 = "E" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = LINH
        ' Column E receives FLD5, which holds the description or brand text for this row.
        oXL.Range(Range1).Value = FLD5

        Range1 = "F" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Value = FLD6

        Range1 = "G" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = LINH
        ' Column G receives the quantity/pack text built above, or an empty string.
        oXL.Range(Range1).Value = FLD7

        Range1 = "H" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = LINH
        ' Column H always shows two decimals, so 12.5 displays as 12.50.
        oXL.Range(Range1).NumberFormat = "######0.00"
        oXL.Range(Range1).Value = FLD8

        Range1 = "I" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = LINH
        ' The OptDci radio group sets the decimals for column I: 0, 1, 3 or 4 places, or 2 when
        ' none of those is checked. For example, 12.3456 with OptDci3 shows 12.346.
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
        oXL.Range(Range1).Value = FLD9

        Range1 = "J" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = LINH
        ' Column J uses the same decimal choice as column I.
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
        oXL.Range(Range1).Value = FLD10

        Range1 = "K" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = LINH
        ' Column K always uses two decimals, whatever the OptDci choice.
        oXL.Range(Range1).NumberFormat = "######0.00"
        oXL.Range(Range1).Value = FLD11

        ' Rect is counted only when MTIT is "1".
        If MTIT = "1" Then
            Rect = Rect + 1
        End If
        ' Each written row uses up LINH of the remaining page height tracked in PAGEREST.
        PAGEREST = PAGEREST - LINH

    End Sub
End Class
