' Writes the heading block of an Excel sheet row by row through oXL. ExpTableStru.PRTFORM selects
' the document kind and MTIT selects one of three layouts. Each row is placed the same way: the
' shared counter RowTrn is advanced, Range1 and Range2 are built from column letters and that row
' number, the span is merged and formatted, and the text is written. Row heights come from
' measuring text with the Graphics object g in the font XFont, and each height that is set is
' taken off PAGEREST, so later code can see how much room is left. Company and address text steps
' down through smaller fonts until its measured width is at most 718.2. The sub depends on RowTrn,
' PAGEREST, CaseType, PPINO, PIQTTLE and the form's text boxes being set before the call, and it
' leaves RowTrn on the last row it used.
Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Only MTIT values "0", "1" and "2" draw anything. The three If blocks below are separate
    ''' tests, but MTIT is never assigned in this sub, so at most one of them runs. With any other
    ''' value the sub only advances RowTrn once and sets the first pair of addresses. Nothing is
    ''' written to the sheet and PAGEREST is unchanged.
    ''' </summary>
    Sub ExcelTitle()
        ' The first heading row is the row after the current RowTrn. For example, RowTrn 6 on
        ' entry puts the company name on row 7, and a caller that starts at 0 gets row 1.
        RowTrn = RowTrn + 1
        ' Range1 and Range2 are A1-style addresses such as "A7" and "K7". oXL.Range(Range1,
        ' Range2) covers the rectangle between them, which here is a single row.
        Range1 = "A" & RowTrn
        ' Sets the right edge of a full-width row. HKSPK spans A to M, the other five forms in
        ' this list span A to K, and every other form spans A to J. The same three-way test is
        ' repeated before most rows below, so a form that needs a different width has to be
        ' handled in each copy.
        If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
            If ExpTableStru.PRTFORM = "HKSPK" Then
                Range2 = "M" & RowTrn
            Else
                Range2 = "K" & RowTrn
            End If
        Else
            Range2 = "J" & RowTrn
        End If
        ' Layout "0" is the full heading. It writes the company name, two address lines, a contact
        ' line, the document title, the number and date, the customer block, the shipping or terms
        ' block, any optional extra lines, and a thin closing spacer row.
        If MTIT = "0" Then
            ' The company name is tried at 20 points first. Each Else drops to the next size (18,
            ' 14, then 12) and measures again, so the largest size whose width is at most 718.2
            ' wins. For example, a name that measures 760 wide at 20 points and 690 at 18 points
            ' is written at 18 points with the 18-point height.
            XFont = New Font("TIMES NEW ROMAN", 20)
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                ' The span is merged first so that the value written to the top-left cell Range1
                ' shows across the whole row.
                oXL.Range(Range1, Range2).Merge()
                ' Alignment, font name and size are applied to Range1, which after the merge
                ' controls the merged area. XFont is used only for measuring, so if the face or
                ' size changes it must change both here and in the New Font call above.
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 20
                ' The row height is the measured text height, and the same figure is subtracted
                ' from PAGEREST two lines later, so the sheet and the space budget stay in step.
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURCO & " "
                ' PAGEREST is a running total of the vertical space still free. For example, 480
                ' before a row with a measured height of 31 leaves 449.
                PAGEREST = PAGEREST - Xsz.Height
            Else
                ' This branch is reached only when the 20-point width exceeded 718.2. The 18-point
                ' attempt repeats the same steps with the new size.
                XFont = New Font("TIMES NEW ROMAN", 18)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURCO & " "
                    PAGEREST = PAGEREST - Xsz.Height
                Else
                    ' This is the third attempt, at 14 points, under the same width test.
                    XFont = New Font("TIMES NEW ROMAN", 14)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 14
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURCO & " "
                        PAGEREST = PAGEREST - Xsz.Height
                    Else
                        ' This is the last attempt, at 12 points. If the name is still wider than
                        ' 718.2, no branch writes anything. The row is already counted in RowTrn,
                        ' so it stays empty, and PAGEREST is not reduced for it.
                        XFont = New Font("TIMES NEW ROMAN", 12)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 12
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURCO & " "
                            PAGEREST = PAGEREST - Xsz.Height
                        End If

                    End If
                End If
            End If
            ' Both address rows end at column J whatever the form, unlike the name row above,
            ' which can reach K or M.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            ' Address lines start at 12 points and step down to 11, 10 and 9 under the same width
            ' test as the company name.
            XFont = New Font("TIMES NEW ROMAN", 12)
            Xsz = g.MeasureString(OURADD1, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURADD1 & " "
                PAGEREST = PAGEREST - Xsz.Height
            Else
                ' This 11-point attempt is used only when the 12-point width exceeded 718.2.
                XFont = New Font("TIMES NEW ROMAN", 11)
                Xsz = g.MeasureString(OURADD1, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURADD1 & " "
                    PAGEREST = PAGEREST - Xsz.Height
                Else
                    ' This 10-point attempt follows the same pattern.
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString(OURADD1, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURADD1 & " "
                        PAGEREST = PAGEREST - Xsz.Height
                    Else
                        ' This 9-point attempt is the smallest. If the line is wider than 718.2
                        ' even here, the row stays empty and PAGEREST is unchanged.
                        XFont = New Font("TIMES NEW ROMAN", 9)
                        Xsz = g.MeasureString(OURADD1, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 9
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURADD1 & " "
                            PAGEREST = PAGEREST - Xsz.Height
                        End If

                    End If
                End If
            End If
            ' The second address line goes on the next row. It uses the same A to J span and the
            ' same 12-to-9-point fallback as the first line.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 12)
            Xsz = g.MeasureString(OURADD2, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURADD2 & " "
                PAGEREST = PAGEREST - Xsz.Height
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
                    PAGEREST = PAGEREST - Xsz.Height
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
                        PAGEREST = PAGEREST - Xsz.Height
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 9)
                        Xsz = g.MeasureString(OURADD2, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 9
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURADD2 & " "
                            PAGEREST = PAGEREST - Xsz.Height
                        End If

                    End If
                End If
            End If
            ' Contact row. The span goes back to the per-form right edge that the name row used.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            Else
                Range2 = "J" & RowTrn
            End If
            ' For RTMEXICO, MEXICOPI and MEXICOPK, the third item on the contact line is MUNINBR;
            ' all other forms show OUREMAIL there. The items are joined by two spaces, so "T", "F"
            ' and "M" give "T  F  M".
            If ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPI" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                XFont = New Font("TIMES NEW ROMAN", 12)
                ' The measured string is exactly the string written below, so the chosen size
                ' keeps that text within the 718.2 limit.
                Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & MUNINBR, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 12
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    ' In this block the text is written to the whole merged span rather than only
                    ' to Range1 as in the rows above.
                    oXL.Range(Range1, Range2).Text = OURTEL & "  " & OURFAX & "  " & MUNINBR
                    PAGEREST = PAGEREST - Xsz.Height
                Else
                    ' This 11-point attempt is used only when the 12-point contact line was too
                    ' wide.
                    XFont = New Font("TIMES NEW ROMAN", 11)
                    Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & MUNINBR, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1, Range2).Text = OURTEL & "  " & OURFAX & "  " & MUNINBR
                        PAGEREST = PAGEREST - Xsz.Height
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 10)
                        Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & MUNINBR, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 10
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1, Range2).Text = OURTEL & "  " & OURFAX & "  " & MUNINBR
                            PAGEREST = PAGEREST - Xsz.Height
                        Else
                            ' This 9-point attempt is the smallest. A line that is still too wide
                            ' leaves the row empty and PAGEREST untouched.
                            XFont = New Font("TIMES NEW ROMAN", 9)
                            Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & MUNINBR, XFont)
                            If Xsz.Width <= 718.2 Then
                                oXL.Range(Range1, Range2).Merge()
                                oXL.Range(Range1).HorizontalAlignment = 3
                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                oXL.Range(Range1).Font.Size = 9
                                oXL.Range(Range1).RowHeight = Xsz.Height
                                oXL.Range(Range1, Range2).Text = OURTEL & "  " & OURFAX & "  " & MUNINBR
                                PAGEREST = PAGEREST - Xsz.Height
                            End If
                        End If
                    End If
                End If
            Else
                ' This uses the same 12, 11, 10, 9 fallback as the branch above, with OUREMAIL as
                ' the third item.
                XFont = New Font("TIMES NEW ROMAN", 12)
                Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 12
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1, Range2).Text = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                    PAGEREST = PAGEREST - Xsz.Height
                Else
                    XFont = New Font("TIMES NEW ROMAN", 11)
                    Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1, Range2).Text = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                        PAGEREST = PAGEREST - Xsz.Height
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 10)
                        Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 10
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1, Range2).Text = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                            PAGEREST = PAGEREST - Xsz.Height
                        Else
                            XFont = New Font("TIMES NEW ROMAN", 9)
                            Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                            If Xsz.Width <= 718.2 Then
                                oXL.Range(Range1, Range2).Merge()
                                oXL.Range(Range1).HorizontalAlignment = 3
                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                oXL.Range(Range1).Font.Size = 9
                                oXL.Range(Range1).RowHeight = Xsz.Height
                                oXL.Range(Range1, Range2).Text = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                                PAGEREST = PAGEREST - Xsz.Height
                            End If
                        End If
                    End If
                End If
            End If
            ' PIQTTLE is picked from PRTFORM by five independent tests, and no form appears in
            ' more than one list. Forms in none of the lists, such as PKPRNT, PKMAIL or WTEXCEL,
            ' keep whatever PIQTTLE held before the call.
            If ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Or ExpTableStru.PRTFORM = "HKSINV" Or ExpTableStru.PRTFORM = "SKINVSP" Or ExpTableStru.PRTFORM = "NTURMK" Or ExpTableStru.PRTFORM = "RTMEXICO" Then PIQTTLE = " INVOICE "
            If ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK" Then PIQTTLE = " PACKING LIST "
            If ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPI" Then PIQTTLE = "PROFORMA INVOICE"
            If ExpTableStru.PRTFORM = "PRCEXCEL" Then PIQTTLE = "PRICE LIST"
            If ExpTableStru.PRTFORM = "QTEXCEL" Then PIQTTLE = "QUOTATION"
            XFont = New Font("TIMES NEW ROMAN", 15, FontStyle.Bold)

            ' Title row. It spans the full per-form width and is bold and underlined at 15 points.
            ' Its height is the measured height of PIQTTLE, and no smaller size is tried, so a
            ' long title is not shrunk.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            Else
                Range2 = "J" & RowTrn
            End If
            XFont = New Font("TIMES NEW ROMAN", 15)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            ' The merge comes before formatting for the same reason as in the name row: only
            ' Range1 carries the text and style for the merged area.
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 15
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = PIQTTLE
            PAGEREST = PAGEREST - Xsz.Height

            ' The 10-point height of OURCO measured here becomes the height of the number row.
            ' Only the height is used, not the width.
            XFont = New Font("TIMES NEW ROMAN", 10, FontStyle.Regular)
            Xsz = g.MeasureString(OURCO, XFont)

            ' The number and date share one row: the number sits in A to D and the date in E
            ' through the right edge. PAGEREST is reduced only once for this row, after the date
            ' cell.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "D" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            ' This alignment value differs from the 3 used for the centred heading rows, and
            ' matches the value used by the customer and shipping rows below.
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            ' With CaseType "RT", the number comes from ExpTableStru.MACODR. INEXCEL and RTMEXICO
            ' print it as an invoice number. PKEXCEL, WTEXCEL and MEXICOPK print it as a packing
            ' number followed by PKTRN in brackets. Every other form prints it as an invoice
            ' number. For example, MACODR "A100" and PKTRN "2" give "PACKING NO. : A100[2]".
            If CaseType = "RT" Then
                If ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "RTMEXICO" Then
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = "INVOICE NO. : " & ExpTableStru.MACODR
                Else
                    If ExpTableStru.PRTFORM = "PKEXCEL" _
                    Or ExpTableStru.PRTFORM = "WTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Text = "PACKING NO. : " & ExpTableStru.MACODR & "[" & ExpTableStru.PKTRN & "]"
                    Else
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Text = "INVOICE NO. : " & ExpTableStru.MACODR
                    End If
                End If
            Else
                ' For any other CaseType the number comes from PPINO and is always followed by
                ' PKTRN in brackets. Only INEXCEL labels it as an invoice number; every other form
                ' gets the packing label.
                If ExpTableStru.PRTFORM = "INEXCEL" Then
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = "INVOICE NO. : " & PPINO & "[" & ExpTableStru.PKTRN & "]"
                Else
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = "PACKING NO. : " & PPINO & "[" & ExpTableStru.PKTRN & "]"
                End If
            End If

            ' The date cell reuses the current row, so RowTrn is not advanced. Range2 is
            ' recomputed because the number cell had set it to column D.
            Range1 = "E" & RowTrn
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            Else
                Range2 = "J" & RowTrn
            End If
            XFont = New Font("TIMES NEW ROMAN", 10)
            ' The height is measured on a fixed sample string, not on the date itself. RowHeight
            ' applies to the whole row, so this height replaces the one just set for the number
            ' cell.
            Xsz = g.MeasureString("DATE:W ", XFont)
            oXL.Range(Range1, Range2).Merge()
            ' This alignment value is used only by the date cells in every layout.
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            ' Every layout reads the date from Text822.
            oXL.Range(Range1).Text = "DATE: " & Text822.Text
            PAGEREST = PAGEREST - Xsz.Height
            XFont = New Font("TIMES NEW ROMAN", 10)

            ' Customer row. With CaseType "RT", the name span is shortened to leave room for a
            ' reference cell on the same row: it ends at H for the PK forms other than HKSPK, and
            ' at F for forms outside the PK list. HKSPK keeps A to M in either case.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    If CaseType = "RT" Then
                        Range2 = "H" & RowTrn
                    Else
                        Range2 = "K" & RowTrn
                    End If
                End If
            Else
                If CaseType = "RT" Then
                    Range2 = "F" & RowTrn
                Else
                    Range2 = "J" & RowTrn
                End If
            End If
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("MESSRS,W ", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            ' In this block, PIEXCEL, PRCEXCEL, QTEXCEL and MEXICOPI form one group. That group
            ' reads the customer from Text829 and the following lines from Text830 and Text831,
            ' while every other form reads Text827, Text828 and Text829. The same text box can
            ' therefore feed different lines depending on the group.
            If ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PRCEXCEL" Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                oXL.Range(Range1, Range2).Text = "MESSRS, " & Text829.Text
            Else
                oXL.Range(Range1, Range2).Text = "MESSRS, " & Text827.Text
            End If

            ' The reference cell is written only for CaseType "RT". PKPRNT, PKMAIL, PKEXCEL and
            ' MEXICOPK place it in J to K; every other form places it in G to J. Trim removes
            ' surrounding blanks from Text55 before it is appended.
            If CaseType = "RT" Then
                If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                    Range1 = "J" & RowTrn
                    Range2 = "K" & RowTrn
                Else
                    Range1 = "G" & RowTrn
                    Range2 = "J" & RowTrn
                End If

                XFont = New Font("TIMES NEW ROMAN", 10)
                Xsz = g.MeasureString("MESSRS,W ", XFont)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                ' The label and value are joined without a space, so "R1" becomes "REF NO.:R1".
                oXL.Range(Range1, Range2).Text = "REF NO.:" & Trim(Text55.Text)
            End If
            ' PAGEREST is reduced once for the customer row, whether or not a reference cell
            ' shares it.
            PAGEREST = PAGEREST - Xsz.Height

            ' This is the first of the customer's follow-on lines. It is indented by a run of
            ' leading spaces and measured on the sample "W", so each such row gets the same
            ' 10-point height.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            Else
                Range2 = "J" & RowTrn
            End If
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            If ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PRCEXCEL" Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                oXL.Range(Range1, Range2).Text = "                  " & Text830.Text
            Else
                oXL.Range(Range1, Range2).Text = "                  " & Text828.Text
            End If
            PAGEREST = PAGEREST - Xsz.Height

            ' The second follow-on line has the same span, indent and height as the one above.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            Else
                Range2 = "J" & RowTrn
            End If
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            If ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PRCEXCEL" Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                oXL.Range(Range1, Range2).Text = "                  " & Text831.Text
            Else
                oXL.Range(Range1, Range2).Text = "                  " & Text829.Text
            End If
            PAGEREST = PAGEREST - Xsz.Height
            ' An extra customer line is added only when Text8101 contains something other than
            ' blanks. Otherwise no row is used and RowTrn stays where it was.
            If Trim(Text8101.Text) <> "" Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                    If ExpTableStru.PRTFORM = "HKSPK" Then
                        Range2 = "M" & RowTrn
                    Else
                        Range2 = "K" & RowTrn
                    End If
                Else
                    Range2 = "J" & RowTrn
                End If
                XFont = New Font("TIMES NEW ROMAN", 10)
                Xsz = g.MeasureString("W", XFont)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1, Range2).Text = "                  " & Text8101.Text
                PAGEREST = PAGEREST - Xsz.Height
            End If

            ' Thin spacer row. Its height is a fixed 4, and the same 4 is subtracted from PAGEREST
            ' whatever the text measurements give.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn

            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            Else
                Range2 = "J" & RowTrn
            End If
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = 4
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - 4

            ' Four labelled rows follow. The PI group (PIEXCEL, PRCEXCEL, QTEXCEL, MEXICOPI) shows
            ' delivery, payment and packing terms from Text873, Text823, Text824 and Text825.
            ' Every other form shows shipping details from Text824, Text823, Text825 and Text826.
            ' Text823 feeds the second row in both groups.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            Else
                Range2 = "J" & RowTrn
            End If
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            If ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PRCEXCEL" Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                ' Text824 is read here only for forms outside the PI group; the PI group reads
                ' Text873 instead and uses Text824 two rows later.
                oXL.Range(Range1, Range2).Text = "TERM OF DELIVERY: " & Text873.Text
            Else
                oXL.Range(Range1, Range2).Text = "SHIPPED PER S/S: " & Text824.Text
            End If
            PAGEREST = PAGEREST - Xsz.Height
            ' Second labelled row. Only the label changes between the groups; the value is Text823
            ' in both.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            Else
                Range2 = "J" & RowTrn
            End If
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            If ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PRCEXCEL" Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                oXL.Range(Range1, Range2).Text = "TIME OF DELIVERY: " & Text823.Text
            Else
                oXL.Range(Range1, Range2).Text = "SAILING ON/ABT: " & Text823.Text
            End If
            PAGEREST = PAGEREST - Xsz.Height

            ' Third labelled row. The PI group reads Text824 here, which the other forms already
            ' used on the first labelled row.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            Else
                Range2 = "J" & RowTrn
            End If
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            If ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PRCEXCEL" Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                oXL.Range(Range1, Range2).Text = "TERMS OF PAYMENT: " & Text824.Text
            Else
                oXL.Range(Range1, Range2).Text = "SHIP FROM: " & Text825.Text
            End If
            PAGEREST = PAGEREST - Xsz.Height
            ' Fourth labelled row. No new measurement is made, so Xsz still holds the 10-point "W"
            ' size from the row above and the height matches it.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            Else
                Range2 = "J" & RowTrn
            End If
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            If ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PRCEXCEL" Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                oXL.Range(Range1, Range2).Text = "PACKING: " & Text825.Text
            Else
                oXL.Range(Range1, Range2).Text = "SHIP TO: " & Text826.Text
            End If
            ' This decrement uses the same carried-over Xsz height as the row height above.
            PAGEREST = PAGEREST - Xsz.Height

            ' Optional trailing lines, each added only when its text box is not blank. Inside this
            ' branch PRTFORM is always in the PI group, so the PK tests below never match and
            ' these rows always end at column J.
            If ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PRCEXCEL" Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                If Trim(Text826.Text) <> "" Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                        If ExpTableStru.PRTFORM = "HKSPK" Then
                            Range2 = "M" & RowTrn
                        Else
                            Range2 = "K" & RowTrn
                        End If
                    Else
                        Range2 = "J" & RowTrn
                    End If
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString("W", XFont)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    ' The remarks line reads Text826, the box the other forms use for the ship-to
                    ' row.
                    oXL.Range(Range1, Range2).Text = "REMARKS: " & Text826.Text
                    PAGEREST = PAGEREST - Xsz.Height
                End If
                ' A second remarks line from Text827, indented further than the first and written
                ' to Range1 only.
                If Trim(Text827.Text) <> "" Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                        If ExpTableStru.PRTFORM = "HKSPK" Then
                            Range2 = "M" & RowTrn
                        Else
                            Range2 = "K" & RowTrn
                        End If
                    Else
                        Range2 = "J" & RowTrn
                    End If
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString("W", XFont)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = "                       " & Text827.Text
                    PAGEREST = PAGEREST - Xsz.Height
                End If
            Else
                ' For the other forms, up to three extra lines come from Text830, Text831 and
                ' Text832, with no label or indent. Blank boxes are skipped and the rows close up:
                ' a blank Text831 puts Text832 directly under Text830.
                If Trim(Text830.Text) <> "" Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                        If ExpTableStru.PRTFORM = "HKSPK" Then
                            Range2 = "M" & RowTrn
                        Else
                            Range2 = "K" & RowTrn
                        End If
                    Else
                        Range2 = "J" & RowTrn
                    End If
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString("W", XFont)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1, Range2).Text = Text830.Text
                    PAGEREST = PAGEREST - Xsz.Height
                End If
                If Trim(Text831.Text) <> "" Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                        If ExpTableStru.PRTFORM = "HKSPK" Then
                            Range2 = "M" & RowTrn
                        Else
                            Range2 = "K" & RowTrn
                        End If
                    Else
                        Range2 = "J" & RowTrn
                    End If
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString("W", XFont)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = Text831.Text
                    PAGEREST = PAGEREST - Xsz.Height
                End If
                If Trim(Text832.Text) <> "" Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                        If ExpTableStru.PRTFORM = "HKSPK" Then
                            Range2 = "M" & RowTrn
                        Else
                            Range2 = "K" & RowTrn
                        End If
                    Else
                        Range2 = "J" & RowTrn
                    End If
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString("W", XFont)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1, Range2).Text = Text832.Text
                    PAGEREST = PAGEREST - Xsz.Height
                End If
            End If
            ' Closing spacer row with a fixed height of 4, like the spacer above the shipping
            ' block. Its alignment value is the one also used for the number cell in layout "2".
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            Else
                Range2 = "J" & RowTrn
            End If
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = 4
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - 4
        End If


        ' Layout "1" is a short heading with only the company name, the title and the number/date
        ' row. It has no address, contact or customer rows and no closing spacer. It does not set
        ' PIQTTLE, so the title is whatever value PIQTTLE already holds. The name row uses the
        ' Range1 and Range2 set at the top of this sub.
        If MTIT = "1" Then
            XFont = New Font("TIMES NEW ROMAN", 20)
            ' At 20 points the bare name is measured. The smaller sizes below measure it with its
            ' surrounding spaces, which is also the form that gets written.
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Text = " " & OURCO & " "
                PAGEREST = PAGEREST - Xsz.Height
            Else
                ' This 18-point attempt is used only when the 20-point width exceeded 718.2. A
                ' name still too wide at 12 points leaves the row empty and PAGEREST unchanged.
                XFont = New Font("TIMES NEW ROMAN", 18)
                Xsz = g.MeasureString(" " & OURCO & " ", XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = " " & OURCO & " "
                    PAGEREST = PAGEREST - Xsz.Height
                Else
                    XFont = New Font("TIMES NEW ROMAN", 14)
                    Xsz = g.MeasureString(" " & OURCO & " ", XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 14
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Text = " " & OURCO & " "
                        PAGEREST = PAGEREST - Xsz.Height
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 12)
                        Xsz = g.MeasureString(" " & OURCO & " ", XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 12
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Text = " " & OURCO & " "
                            PAGEREST = PAGEREST - Xsz.Height
                        End If

                    End If
                End If
            End If

            ' Title row. Here the height comes from measuring PIQTTLE in the bold 15-point font,
            ' the same style that is applied to the cell.
            XFont = New Font("TIMES NEW ROMAN", 15, FontStyle.Bold)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            ' RowTrn advances only after the measurement, but the order does not matter because
            ' the measurement does not depend on the row.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            Else
                Range2 = "J" & RowTrn
            End If
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 15
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1, Range2).Text = PIQTTLE
            PAGEREST = PAGEREST - Xsz.Height

            ' The number row height is measured from the invoice-number string built from MACODR,
            ' whatever label is finally written.
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("INVOICE NO. : " & ExpTableStru.MACODR, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "D" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            ' CaseType "RT" follows the same three cases as in layout "0". Any other case type
            ' always prints a packing number from PPINO and PKTRN, with 1.5 times the measured
            ' height: a height of 15 becomes 22.5.
            If CaseType = "RT" Then
                If ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "RTMEXICO" Then
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = "INVOICE NO. : " & ExpTableStru.MACODR
                Else
                    If ExpTableStru.PRTFORM = "PKEXCEL" _
                    Or ExpTableStru.PRTFORM = "WTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Text = "PACKING NO. : " & ExpTableStru.MACODR & "[" & ExpTableStru.PKTRN & "]"
                    Else
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Text = "INVOICE NO. : " & ExpTableStru.MACODR
                    End If
                End If
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
                oXL.Range(Range1).Text = "PACKING NO. : " & PPINO & "[" & ExpTableStru.PKTRN & "]"
            End If
            ' The date cell is on the same row. Its RowHeight is set afterwards to the plain
            ' measured height, so the row ends at that height even when the number cell asked for
            ' 1.5 times.
            Range1 = "E" & RowTrn
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            Else
                Range2 = "J" & RowTrn
            End If
            XFont = New Font("TIMES NEW ROMAN", 10)
            ' The date row measures the sample "W" rather than the date text, as the later rows of
            ' layout "0" do.
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = "DATE: " & Text822.Text
            ' PAGEREST is reduced once for the number/date row, by the date cell's height. The
            ' number cell's height is never subtracted on its own.
            PAGEREST = PAGEREST - Xsz.Height
        End If

        ' Layout "2" has the same rows as layout "1". It differs in three ways: the number is
        ' measured with the packing-number string, the number cell uses a different alignment
        ' value, and the date cell, and with it the whole row, gets 1.5 times the measured height.
        If MTIT = "2" Then
            ' The company name is tried at 20, 18, 14 and then 12 points, as in MTIT "1".
            XFont = New Font("TIMES NEW ROMAN", 20)
            ' Unlike layout "1", every size here measures the name without the surrounding spaces,
            ' although the written text keeps them.
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Text = " " & OURCO & " "
                PAGEREST = PAGEREST - Xsz.Height
            Else
                XFont = New Font("TIMES NEW ROMAN", 18)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = " " & OURCO & " "
                    PAGEREST = PAGEREST - Xsz.Height
                Else
                    XFont = New Font("TIMES NEW ROMAN", 14)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 14
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Text = " " & OURCO & " "
                        PAGEREST = PAGEREST - Xsz.Height
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 12)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 12
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Text = " " & OURCO & " "
                            PAGEREST = PAGEREST - Xsz.Height
                        End If


                    End If

                End If

            End If
            ' Title row as in layout "1", measured in the bold 15-point font and taken from
            ' PIQTTLE as it stood before the call.
            XFont = New Font("TIMES NEW ROMAN", 15, FontStyle.Bold)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            Else
                Range2 = "J" & RowTrn
            End If
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 15
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = PIQTTLE
            PAGEREST = PAGEREST - Xsz.Height

            XFont = New Font("TIMES NEW ROMAN", 10)
            ' The number row height is measured from "PACKING NO. : " and MACODR, even when an
            ' invoice label is written. For CaseType values other than "RT", it is multiplied by
            ' 1.5 below.
            Xsz = g.MeasureString("PACKING NO. : " & ExpTableStru.MACODR, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "D" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            ' This alignment value differs from the one used for the number cell in layouts "0"
            ' and "1".
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            ' The same three CaseType "RT" cases as in the other layouts decide the label and
            ' whether PKTRN is appended.
            If CaseType = "RT" Then
                If ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "RTMEXICO" Then
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = "INVOICE NO. : " & ExpTableStru.MACODR
                Else
                    If ExpTableStru.PRTFORM = "PKEXCEL" _
                    Or ExpTableStru.PRTFORM = "WTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Text = "PACKING NO. : " & ExpTableStru.MACODR & "[" & ExpTableStru.PKTRN & "]"
                    Else
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Text = "INVOICE NO. : " & ExpTableStru.MACODR
                    End If
                End If
            Else
                ' For CaseType values other than "RT", the 1.5 factor here matches the one the
                ' date cell applies below, so the row keeps this height.
                oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
                oXL.Range(Range1).Text = "PACKING NO. : " & PPINO & "[" & ExpTableStru.PKTRN & "]"
            End If
            ' The date cell goes on the same row. RowTrn is unchanged, and Range2 is recomputed
            ' from column D back to the per-form right edge.
            Range1 = "E" & RowTrn
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            Else
                Range2 = "J" & RowTrn
            End If
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            ' The date cell sets the whole row to 1.5 times the 10-point height of "W", overriding
            ' the number cell's height. PAGEREST is reduced by the same product, so a height of 16
            ' takes 24 off.
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
            oXL.Range(Range1).Text = "DATE: " & Text822.Text
            PAGEREST = PAGEREST - (Xsz.Height * 1.5)
        End If


    End Sub

End Class
