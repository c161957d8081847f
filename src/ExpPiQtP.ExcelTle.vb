' Writes one row of column titles into the Excel sheet held by oXL, on the row after the current
' RowTrn. Each column gets Times New Roman at FONTSZ, alignment code 3 and borders. The code then
' measures candidate titles with the Graphics object g and writes the first one that fits the
' column's character budget (FldChr1 to FldChr10), trying shorter or lower-case forms in turn. The
' number-column titles depend on which OptNbr radio button is checked, and the last column's
' wording depends on ExpTableStru.PRTFORM. The last height measured in the row is taken off the
' shared PAGEREST counter.
Imports System.Drawing.Printing
Imports ADODB
Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Relies on state the caller must already have set up: oXL pointing at a sheet, g as a
    ''' measuring surface, FONTSZ, the FldChr widths, and RowTrn at the last row written.
    ''' </summary>
    Public Sub ExcelTle()
        ' Moves the shared row cursor first, so every cell below lands on the new row and later
        ' writers continue after it.
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' The right edge gets line style 3 and the other edges get style 9, which sets the
        ' vertical separators apart from the horizontal rules. The later columns repeat this
        ' pattern.
        oXL.Range(Range1).Cells.Borders.Item(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders.Item(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders.Item(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders.Item(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' Fit test used throughout: the measured pixel width is scaled by 15/129.17118 and
        ' compared with the column budget. For example, a measured width of 86.11 gives about 10,
        ' so FldChr1 must be at least 10 for "REC." to be chosen.
        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        Xsz = g.MeasureString("REC.", XFont)
        If FldChr1 >= (Xsz.Width * 15) / 129.17118 Then
            ' RowHeight applies to the whole sheet row. Each later column overwrites it, so the
            ' row ends with the height of the last text measured in column I.
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "REC."
        Else
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Xsz = g.MeasureString("Rec.", XFont)
            If FldChr1 >= (Xsz.Width * 15) / 129.17118 Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "Rec."
            Else
                ' This is the final fallback and it does not test the fit. The height comes from
                ' measuring "Rec", but the cell shows "#".
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Xsz = g.MeasureString("Rec", XFont)
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "#"
            End If
        End If
        ' The options are checked in order and only the first checked one applies. Options 0 to 3
        ' take the long and lower-case titles from ProSinMdl01 field names. If no option is
        ' checked, the NBRATLE and NBRBTLE fields keep whatever values they already held.
        If OptNbr0.Checked = True Then
            NBRATLE1 = Trim(ProSinMdl01.FldPinbrEngName)
            NBRATLE2 = LCase(Trim(ProSinMdl01.FldPinbrEngName))
            NBRATLE3 = "Cust. No."
        ElseIf OptNbr1.Checked = True Then
            NBRATLE1 = Trim(ProSinMdl01.FldNbrEngName)
            NBRATLE2 = LCase(Trim(ProSinMdl01.FldNbrEngName))
            NBRATLE3 = "Item No."
        ElseIf OptNbr2.Checked = True Then
            NBRATLE1 = Trim(ProSinMdl01.FldOurnbrEngName)
            NBRATLE2 = LCase(Trim(ProSinMdl01.FldOurnbrEngName))
            NBRATLE3 = "Our No."
        ElseIf OptNbr3.Checked = True Then
            NBRATLE1 = Trim(ProSinMdl01.FldFctynbrEngName)
            NBRATLE2 = LCase(Trim(ProSinMdl01.FldFctynbrEngName))
            NBRATLE3 = "Maker No."
        ElseIf OptNbr10.Checked = True Then
            ' With option 10 every title is empty. An empty string measures zero wide, so column B
            ' gets "" whenever FldChr2 is at least 0, and column C is skipped.
            NBRATLE1 = ""
            NBRATLE2 = ""
            NBRATLE3 = ""
        ElseIf OptNbr4.Checked = True Then
            NBRATLE1 = "REFERENCE NUMBER"
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
            NBRBTLE1 = "OEM NUMBER"
            NBRBTLE2 = "OEM Number"
            NBRBTLE3 = "Oem No."
        ElseIf OptNbr5.Checked = True Then
            NBRATLE1 = "REFERENCE NUMBER"
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
            NBRBTLE1 = "OUR NUMBER"
            NBRBTLE2 = "Our Number"
            NBRBTLE3 = "Our No."
        ElseIf OptNbr6.Checked = True Then
            NBRATLE1 = "REFERENCE NUMBER"
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
            NBRBTLE1 = "MAKER NUMBER"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Maker No."
        ElseIf OptNbr7.Checked = True Then
            NBRATLE1 = "OEM NUMBER"
            NBRATLE2 = "OEM Number"
            NBRATLE3 = "Oem No."
            NBRBTLE1 = "OUR NUMBER"
            NBRBTLE2 = "Our Number"
            NBRBTLE3 = "Our No."
        ElseIf OptNbr8.Checked = True Then
            NBRATLE1 = "OEM NUMBER"
            NBRATLE2 = "OEM Number"
            NBRATLE3 = "Oem No."
            NBRBTLE1 = "MAKER NUMBER"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Maker No."
        ElseIf OptNbr9.Checked = True Then
            NBRATLE1 = "OUR NUMBER"
            NBRATLE2 = "Our Number"
            NBRATLE3 = "Our No."
            NBRBTLE1 = "MAKER NUMBER"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Maker No."
        End If
        ' Column B has no left-edge border set here, unlike column A. It shares its left edge with
        ' A's right edge.
        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders.Item(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders.Item(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders.Item(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        Xsz = g.MeasureString(NBRATLE1, XFont)
        If FldChr2 >= (Xsz.Width * 15) / 129.17118 Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = NBRATLE1
        Else
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Xsz = g.MeasureString(NBRATLE2, XFont)
            ' Only this second candidate is allowed the extra EaMLen on top of FldChr2. The first
            ' test uses FldChr2 alone.
            If FldChr2 + EaMLen >= (Xsz.Width * 15) / 129.17118 Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = NBRATLE2
            Else
                ' This is the fallback to the short form. The row height here still comes from the
                ' NBRATLE2 measurement.
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = NBRATLE3
            End If
        End If
        ' Column C is written only when none of options 10, 0, 1, 2 or 3 is checked, which means
        ' one of the paired options 4 to 9 (or no option at all). Otherwise C is left untouched.
        If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders.Item(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders.Item(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders.Item(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Xsz = g.MeasureString(NBRBTLE1, XFont)
            If FldChr3 >= (Xsz.Width * 15) / 129.17118 Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = NBRBTLE1
            Else
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Xsz = g.MeasureString(NBRBTLE2, XFont)
                If FldChr3 >= (Xsz.Width * 15) / 129.17118 Then
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = NBRBTLE2
                Else
                    ' As in column B, the short fallback reuses the height measured for NBRBTLE2.
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = NBRBTLE3
                End If
            End If
        End If
        ' Column D tries the upper-case, then mixed-case title. "Describe" is the unconditional
        ' last resort, and its row height comes from the "Description" measurement.
        Range1 = "D" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders.Item(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders.Item(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders.Item(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        Xsz = g.MeasureString("DESCRIPTION", XFont)
        If FldChr4 >= (Xsz.Width * 15) / 129.17118 Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "DESCRIPTION"
        Else
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Xsz = g.MeasureString("Description", XFont)
            If FldChr4 >= (Xsz.Width * 15) / 129.17118 Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "Description"
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "Describe"
            End If
        End If
        ' E and F are merged into one cell, so the quantity title is tested against the combined
        ' budget FldChr5 + FldChr6. Values and fonts are set on the first cell, E.
        Range1 = "E" & RowTrn
        Range2 = "F" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' The right border goes on F, the outer cell of the merge. The top and bottom borders span
        ' both cells.
        oXL.Range(Range2).Cells.Borders.Item(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1, Range2).Cells.Borders.Item(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders.Item(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        Xsz = g.MeasureString("QUANTITY", XFont)
        If FldChr5 + FldChr6 >= (Xsz.Width * 15) / 129.17118 Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "QUANTITY"
        Else
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Xsz = g.MeasureString("Quantity", XFont)
            If FldChr5 + FldChr6 >= (Xsz.Width * 15) / 129.17118 Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "Quantity"
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "QT'Y"
            End If
        End If
        ' Unit price uses G:H merged, with budget FldChr7 + FldChr8. The cascade tries six forms,
        ' from "UNIT PRICE" down to "Price", and writes "Price" untested if none fits.
        Range1 = "G" & RowTrn
        Range2 = "H" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range2).Cells.Borders.Item(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1, Range2).Cells.Borders.Item(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders.Item(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        Xsz = g.MeasureString("UNIT PRICE", XFont)
        If FldChr7 + FldChr8 >= (Xsz.Width * 15) / 129.17118 Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "UNIT PRICE"
        Else
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Xsz = g.MeasureString("Unit Price", XFont)
            If FldChr7 + FldChr8 >= (Xsz.Width * 15) / 129.17118 Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "Unit Price"
            Else
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Xsz = g.MeasureString("U/PRICE", XFont)
                If FldChr7 + FldChr8 >= (Xsz.Width * 15) / 129.17118 Then
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = "U/PRICE"
                Else
                    XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                    Xsz = g.MeasureString("U/Price", XFont)
                    If FldChr7 + FldChr8 >= (Xsz.Width * 15) / 129.17118 Then
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = "U/Price"
                    Else
                        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                        Xsz = g.MeasureString("PRICE", XFont)
                        If FldChr7 + FldChr8 >= (Xsz.Width * 15) / 129.17118 Then
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = "PRICE"
                        Else
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = "Price"
                        End If
                    End If
                End If
            End If
        End If
        Range1 = "I" & RowTrn
        Range2 = "J" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' The outer right edge uses style 9 rather than the 3 used between the inner columns,
        ' which sets the table's closing edge apart.
        oXL.Range(Range2).Cells.Borders.Item(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders.Item(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders.Item(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' These four PRTFORM values get a sub-total heading. Any other value gets a
        ' carton/cubic-feet heading. Either branch ends by charging the row height to PAGEREST.
        If ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "CNPIEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Or ExpTableStru.PRTFORM = "PIBIG" Then
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Xsz = g.MeasureString("SUB TOTAL", XFont)
            If FldChr9 + FldChr10 >= (Xsz.Width * 15) / 129.17118 Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "SUB TOTAL"
            Else
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Xsz = g.MeasureString("Sub Total", XFont)
                If FldChr9 + FldChr10 >= (Xsz.Width * 15) / 129.17118 Then
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = "Sub Total"
                Else
                    XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                    Xsz = g.MeasureString("S/TOTAL", XFont)
                    If FldChr9 + FldChr10 >= (Xsz.Width * 15) / 129.17118 Then
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = "S/TOTAL"
                    Else
                        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                        Xsz = g.MeasureString("S/Total", XFont)
                        If FldChr9 + FldChr10 >= (Xsz.Width * 15) / 129.17118 Then
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = "S/Total"
                        Else
                            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                            Xsz = g.MeasureString("TOTAL", XFont)
                            If FldChr9 + FldChr10 >= (Xsz.Width * 15) / 129.17118 Then
                                oXL.Range(Range1).RowHeight = Xsz.Height
                                oXL.Range(Range1).Value = "TOTAL"
                            Else
                                ' The last resort "Total" is written without a fit test, using the
                                ' height measured for "TOTAL".
                                oXL.Range(Range1).RowHeight = Xsz.Height
                                oXL.Range(Range1).Value = "Total"
                            End If
                        End If
                    End If
                End If
            End If
            ' PAGEREST takes the height of the last string measured in this column, which is also
            ' the row's final RowHeight. For example, if "SUB TOTAL" fits, its own height is the
            ' amount subtracted.
            PAGEREST = PAGEREST - Xsz.Height
        Else
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Xsz = g.MeasureString("CARTON/CFT", XFont)
            If FldChr9 + FldChr10 >= (Xsz.Width * 15) / 129.17118 Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                ' The value written carries a trailing space and apostrophe that were not part of
                ' the measured text. The fit test therefore judges only "CARTON/CFT" itself.
                oXL.Range(Range1).Value = "CARTON/CFT '"
            Else
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Xsz = g.MeasureString("Carton/Cft", XFont)
                If FldChr9 + FldChr10 >= (Xsz.Width * 15) / 129.17118 Then
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = "Carton/Cft '"
                Else
                    XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                    Xsz = g.MeasureString("CTN/CFT", XFont)
                    If FldChr9 + FldChr10 >= (Xsz.Width * 15) / 129.17118 Then
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = "CTN/CFT '"
                    Else
                        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                        Xsz = g.MeasureString("Ctn/Cft", XFont)
                        If FldChr9 + FldChr10 >= (Xsz.Width * 15) / 129.17118 Then
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = "Ctn/Cft '"
                        Else
                            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                            Xsz = g.MeasureString("PKG", XFont)
                            If FldChr9 + FldChr10 >= (Xsz.Width * 15) / 129.17118 Then
                                oXL.Range(Range1).RowHeight = Xsz.Height
                                oXL.Range(Range1).Value = "PKG"
                            Else
                                ' If even "PKG" does not fit, the cell is left blank. The row
                                ' still gets the "PKG" height, and that same height is subtracted
                                ' from PAGEREST below.
                                oXL.Range(Range1).RowHeight = Xsz.Height
                                oXL.Range(Range1).Value = ""
                            End If
                        End If
                    End If
                End If
            End If
            ' Mirrors the sub-total branch: the page budget shrinks by the last measured height,
            ' whichever carton label or blank was chosen.
            PAGEREST = PAGEREST - Xsz.Height
        End If

    End Sub

End Class
