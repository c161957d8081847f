' Builds the heading block of a purchase order in an Excel sheet through oXL, one row at a time,
' with each row merged across columns A to C. Each row's height comes from g.MeasureString on the
' text it holds, and PAGEREST drops by that same height, so RowTrn and PAGEREST move in step. MTIT
' picks the layout: "0" writes the full company header, order, supplier and delivery rows, while
' "1" and "2" write only the company name, the title and the order number. Company, address and
' contact rows shrink their font until the measured width is at most 718.2. g, oXL, RowTrn and the
' OUR* values must be set before the call.
Imports Excel = Microsoft.Office.Interop.Excel
Imports ADODB

Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each row follows the same steps: advance RowTrn, rebuild Range1/Range2, measure the text
    ''' with g, then merge, format and fill the cells and subtract the height from PAGEREST. If MTIT
    ''' is neither "0", "1" nor "2", the only effect is that RowTrn advances by one.
    ''' </summary>
    Sub PicEngTitle()
        ' This first row is shared by both layouts. Only one of the MTIT branches below runs, and
        ' each writes the company name into the Range1/Range2 set here, without advancing RowTrn
        ' again.
        RowTrn += 1
        Range1 = "A" & RowTrn
        Range2 = "C" & RowTrn

        ' Only this layout adds company rows to SignHeight. In the "1"/"2" layout SignHeight is
        ' left as it was.
        If MTIT = "0" Then
            XFont = New Font("TIMES NEW ROMAN", 20)
            ' Sizes 20, 18, 14 and 12 are tried in turn, and the first one whose width is at most
            ' 718.2 is used. For example, a name measuring 760 at size 20 and 690 at size 18 is
            ' written at size 18 with the row height measured at 18.
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = Xsz.Height
                ' The text is padded with one space on each side. The width check above measured
                ' the name without this padding.
                oXL.Range(Range1).Value = " " & OURCO & " "
                PAGEREST -= Xsz.Height
                SignHeight += Xsz.Height
            Else
                XFont = New Font("TIMES NEW ROMAN", 18)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURCO & " "
                    PAGEREST -= Xsz.Height
                    SignHeight += Xsz.Height
                Else
                    XFont = New Font("TIMES NEW ROMAN", 14)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 14
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURCO & " "
                        PAGEREST -= Xsz.Height
                        SignHeight += Xsz.Height
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 12)
                        Xsz = g.MeasureString(OURCO, XFont)
                        ' If even size 12 is too wide, nothing is written. The row has already
                        ' been counted in RowTrn but keeps the sheet's default height, and
                        ' PAGEREST and SignHeight are unchanged.
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 12
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURCO & " "
                            PAGEREST -= Xsz.Height
                            SignHeight += Xsz.Height
                        End If
                    End If
                End If
            End If

            ' Both address rows and the contact row use a four-step fallback of 12, 11, 10 and 9.
            ' As with the name, a row is left empty and uncounted if none of these sizes fits.
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 12)
            Xsz = g.MeasureString(OURADD1, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURADD1 & " "
                PAGEREST -= Xsz.Height
                SignHeight += Xsz.Height
            Else
                XFont = New Font("TIMES NEW ROMAN", 11)
                Xsz = g.MeasureString(OURADD1, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURADD1 & " "
                    PAGEREST -= Xsz.Height
                    SignHeight += Xsz.Height
                Else
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString(OURADD1, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURADD1 & " "
                        PAGEREST -= Xsz.Height
                        SignHeight += Xsz.Height
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 9)
                        Xsz = g.MeasureString(OURADD1, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 9
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURADD1 & " "
                            PAGEREST -= Xsz.Height
                            SignHeight += Xsz.Height
                        End If
                    End If
                End If
            End If

            ' The second address row repeats the first row's fallback with OURADD2 and takes the
            ' next row.
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 12)
            Xsz = g.MeasureString(OURADD2, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURADD2 & " "
                PAGEREST -= Xsz.Height
                SignHeight += Xsz.Height
            Else
                XFont = New Font("TIMES NEW ROMAN", 11)
                Xsz = g.MeasureString(OURADD2, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURADD2 & " "
                    PAGEREST -= Xsz.Height
                    SignHeight += Xsz.Height
                Else
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString(OURADD2, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURADD2 & " "
                        PAGEREST -= Xsz.Height
                        SignHeight += Xsz.Height
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 9)
                        Xsz = g.MeasureString(OURADD2, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 9
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURADD2 & " "
                            PAGEREST -= Xsz.Height
                            SignHeight += Xsz.Height
                        End If
                    End If
                End If
            End If

            ' The telephone, fax and e-mail values share one row, separated by two spaces. The
            ' combined string is what gets measured, so one long value can shrink the whole row.
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 12)
            Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                PAGEREST -= Xsz.Height
                SignHeight += Xsz.Height
            Else
                XFont = New Font("TIMES NEW ROMAN", 11)
                Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                    PAGEREST -= Xsz.Height
                    SignHeight += Xsz.Height
                Else
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                        PAGEREST -= Xsz.Height
                        SignHeight += Xsz.Height
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 9)
                        Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 9
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                            PAGEREST -= Xsz.Height
                            SignHeight += Xsz.Height
                        End If
                    End If
                End If
            End If

            ' The title is not width-checked. Its row height and the PAGEREST deduction are 1.5
            ' times the measured height; a measured height of 26 gives a 39-high row and takes 39
            ' off PAGEREST.
            PIQTTLE = "PURCHASE ORDER"
            XFont = New Font("TIMES NEW ROMAN", 17)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 17
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST -= Xsz.Height * 1.5

            ' The bold font matters because the same measured size is reused by the spacer row
            ' after this one.
            XFont = New Font("TIMES NEW ROMAN", 11, FontStyle.Bold)
            ' Space(67) pads MUNI away from MFA on a left-aligned row. The padded string is
            ' measured as a whole, so the padding counts toward the height measurement too.
            Xsz = g.MeasureString(ExpTableStru.MFA & Space(67) & MUNI, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = True
            ' The height comes from the measured MFA/MUNI text even when ELBEFEN blanks the row.
            ' Layout and PAGEREST therefore come out the same in both cases.
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.2
            If CaseType = "ELBEFEN" Then
                oXL.Range(Range1).Text = "    "
            Else
                oXL.Range(Range1).Text = ExpTableStru.MFA & Space(67) & MUNI
            End If
            ' The deduction matches the 1.2 factor used for the row height, so PAGEREST stays
            ' equal to what was laid out.
            PAGEREST -= Xsz.Height * 1.2

            ' This blank spacer reuses Xsz from the bold MFA/MUNI measurement without
            ' re-measuring. Its height is therefore one line of bold 11-point text.
            RowTrn += 1
            oXL.Range("A" & RowTrn).RowHeight = Xsz.Height
            PAGEREST -= Xsz.Height

            XFont = New Font("TIMES NEW ROMAN", 11)
            ' Space(14) separates the order number from the order date, and the date is read
            ' directly from Text80 on the form.
            Xsz = g.MeasureString("ORDER NO.:  " & PPINO & Space(14) & "ORDER DATE:  " & Text80.Text, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = "ORDER NO.:  " & PPINO & Space(14) & "ORDER DATE:  " & Text80.Text
            PAGEREST -= Xsz.Height

            XFont = New Font("TIMES NEW ROMAN", 11)
            ' "SHIPPING MARK" is measured only to get one line's height for this empty spacer row.
            ' Nothing is written to the cell.
            Xsz = g.MeasureString("SHIPPING MARK", XFont)
            RowTrn += 1
            oXL.Range("A" & RowTrn).RowHeight = Xsz.Height
            PAGEREST -= Xsz.Height

            ' Text81 supplies the delivery date, and OURPTERM supplies the payment term after a
            ' Space(10) gap.
            XFont = New Font("標楷體", 11)
            Xsz = g.MeasureString("DELIVERY DATE:  " & Text81.Text & Space(10) & "PAYMENT:  " & OURPTERM, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = "DELIVERY DATE:  " & Text81.Text & Space(10) & "PAYMENT:  " & OURPTERM
            oXL.Range(Range1).RowHeight = Xsz.Height
            PAGEREST -= Xsz.Height

            XFont = New Font("TIMES NEW ROMAN", 11)
            ' This is a second spacer row, sized the same way as the earlier one.
            Xsz = g.MeasureString("SHIPPING MARK", XFont)
            RowTrn += 1
            oXL.Range("A" & RowTrn).RowHeight = Xsz.Height
            PAGEREST -= Xsz.Height

            XFont = New Font("TIMES NEW ROMAN", 11)
            ' The supplier name and address come from ExpTableStru. The address rows are indented
            ' with Space(9) so they line up under the name after "SUPPLIER:  ".
            Xsz = g.MeasureString("SUPPLIER:  " & ExpTableStru.CSTMNAME, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = "SUPPLIER:  " & ExpTableStru.CSTMNAME
            PAGEREST -= Xsz.Height

            XFont = New Font("TIMES NEW ROMAN", 11)
            Xsz = g.MeasureString(Space(9) & ExpTableStru.MADDA, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = Space(9) & ExpTableStru.MADDA
            PAGEREST -= Xsz.Height

            ' The second supplier address row is written only when PrintLang is "EN". Otherwise no
            ' row is taken, and every later row sits one row higher.
            If PrintLang = "EN" Then
                XFont = New Font("TIMES NEW ROMAN", 11)
                Xsz = g.MeasureString(Space(9) & ExpTableStru.MADDB, XFont)
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Text = Space(9) & ExpTableStru.MADDB
                PAGEREST -= Xsz.Height
            End If

            ' This spacer separates the supplier rows from the delivery options.
            XFont = New Font("TIMES NEW ROMAN", 11)
            Xsz = g.MeasureString("SHIPPING MARK", XFont)
            RowTrn += 1
            oXL.Range("A" & RowTrn).RowHeight = Xsz.Height
            PAGEREST -= Xsz.Height

            XFont = New Font("TIMES NEW ROMAN", 11)
            ' The delivery row is a fixed template with empty bracket boxes. Because it is not
            ' width-checked, its height depends only on the 11-point font.
            Xsz = g.MeasureString("DELIVERY :   [    ]  PORT/CONTAINER YARD    [    ]   WAITING ADVISE", XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = "DELIVERY: [    ]  PORT/CONTAINER YARD    [    ]    WAITING ADVISE"
            PAGEREST -= Xsz.Height

            XFont = New Font("TIMES NEW ROMAN", 11)
            ' The warehouse option row puts one more bracket box in front of the WAREHOUSE value.
            Xsz = g.MeasureString("         [    ] " & WAREHOUSE, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = "               [    ] " & WAREHOUSE
            PAGEREST -= Xsz.Height

            ' This closes the "0" layout with a row 1 high, set on the whole A to C range, and
            ' takes exactly 1 off PAGEREST. Its font settings have no visible effect because the
            ' cell is empty.
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1, Range2).RowHeight = 1
            oXL.Range(Range1).Value = ""
            PAGEREST -= 1
        End If

        ' This shorter layout still writes the company name into the row taken at the start of the
        ' method. Its fallback steps are 20, 18, 16 and 14, and if none fits the row is left
        ' unwritten and uncounted.
        If MTIT = "1" Or MTIT = "2" Then
            XFont = New Font("TIMES NEW ROMAN", 20)
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURCO & " "
                ' Unlike the "0" layout, this branch never adds to SignHeight.
                PAGEREST -= Xsz.Height
            Else
                XFont = New Font("TIMES NEW ROMAN", 18)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURCO & " "
                    PAGEREST -= Xsz.Height
                Else
                    XFont = New Font("TIMES NEW ROMAN", 16)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 16
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURCO & " "
                        PAGEREST -= Xsz.Height
                    Else
                        ' Size 14 is the last size tried here.
                        XFont = New Font("TIMES NEW ROMAN", 14)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 14
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURCO & " "
                            PAGEREST -= Xsz.Height
                        End If
                    End If
                End If
            End If

            ' The title row is the same as in the "0" layout: bold, underlined, 17 point, with its
            ' height scaled by 1.5.
            PIQTTLE = "PURCHASE ORDER"
            XFont = New Font("TIMES NEW ROMAN", 17)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 17
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST -= Xsz.Height * 1.5

            ' Underline is cleared explicitly here. The order-number row sits directly under the
            ' underlined title and would otherwise match its format.
            XFont = New Font("TIMES NEW ROMAN", 11)
            Xsz = g.MeasureString("ORDER NO.:  " & PPINO, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            ' The order number gets 1.5 times its measured height, the same scaling as the title.
            ' In the "0" layout the order row uses the plain measured height.
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
            oXL.Range(Range1).Value = "ORDER NO.:  " & PPINO
            PAGEREST -= Xsz.Height * 1.5

            ' A 1-high row ends the block, costing 1 from PAGEREST, just like the last row of the
            ' "0" layout.
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1, Range2).RowHeight = 1
            oXL.Range(Range1).Value = ""
            PAGEREST -= 1
            ' Only MTIT "2" adds one more empty row after the 1-high row.
            If MTIT = "2" Then
                XFont = New Font("TIMES NEW ROMAN", 11)
                ' The row height comes from a single space measured at 11 points, but the cell
                ' font is set to 8. The row and the PAGEREST deduction both follow the 11-point
                ' measurement.
                Xsz = g.MeasureString(" ", XFont)
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 8
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = ""
                PAGEREST -= Xsz.Height
            End If
        End If

    End Sub


End Class
